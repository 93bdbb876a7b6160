Public Class frmErrView
    Inherits System.Windows.Forms.Form

    Public dt As DataSet
    Public trm_ok As Integer
    Public trm_nook As Integer

    Private Sub frmErrView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, including the title-bar button, so the request window is
        ' always re-enabled.
        My.Forms.frmFEAuthRequest.Enabled = True
    End Sub

    Private Sub frmErrView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set before DataSource so only the designer columns are shown.
        grdTrm.AutoGenerateColumns = False
        grdTrm.Columns(0).DefaultCellStyle.Font = New Font("Tahoma", 9, FontStyle.Bold)
        grdTrm.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' Indexes follow the designer column order (0 Resultado, 2 letra, 3 nro_comp, 4 motivo).
        ' Reordering the columns there shifts these.
        grdTrm.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdTrm.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdTrm.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdTrm.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' dt must be assigned before the form loads, or this throws. Its "TramCaeDet" table feeds
        ' the columns by DataPropertyName.
        grdTrm.DataSource = dt.Tables("TramCaeDet")

    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub grdTrm_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grdTrm.CellFormatting
        ' Any value other than "A", including an empty cell, is coloured red and tooltipped as
        ' rejected.
        If Convert.ToString(grdTrm.Rows(e.RowIndex).Cells("Resultado").Value) = "A" Then
            grdTrm.Rows(e.RowIndex).Cells("Resultado").Style.ForeColor = Color.Green
            grdTrm.Rows(e.RowIndex).Cells("Resultado").ToolTipText = "TRAMITADA CON EXITO"
            trm_ok += 1
        Else
            grdTrm.Rows(e.RowIndex).Cells("Resultado").Style.ForeColor = Color.Red
            grdTrm.Rows(e.RowIndex).Cells("Resultado").ToolTipText = "RECHAZADA"
            trm_nook += 1
        End If

    End Sub

    Private Sub grdTrm_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles grdTrm.DataBindingComplete
        Dim dgv As DataGridView
        dgv = sender
        dgv.ClearSelection()

        ' Counted from the rows: CellFormatting runs once per cell and paint, and Mono raises this
        ' event before the first paint.
        lbA.Text = dt.Tables("TramCaeDet").Select("resultado = 'A'").Length
        lbR.Text = dt.Tables("TramCaeDet").Select("ISNULL(resultado, '') <> 'A'").Length
    End Sub

    Private Sub frmErrView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Mono selects the first row after DataBindingComplete and repaints no cell whose Style
        ' changes: one paint here lets CellFormatting set the colours, the next one shows them.
        grdTrm.ClearSelection()
        grdTrm.Refresh()
        grdTrm.Invalidate()
    End Sub


End Class
