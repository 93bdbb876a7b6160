''' <summary>
''' Lists the points of sale that the AFIP electronic invoicing service returns for the CUIT in the
''' Parametr table, each with its blocked or active status. Load reads the CUIT first. Shown and the
''' refresh button both run verificar, and a non-empty message stops the work. Refrescar refreshes
''' the login, queries the service and either reports the returned WsError or fills the list view.
''' Closing the form shows frmEligeOpc again.
''' </summary>
Public Class frmFEVerificaPtoVta

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call Refrescar()
    End Sub

    Private Sub Refrescar()
        Dim mensaje As String = verificar()

        ' A non-empty message from verificar means a precondition failed; nothing in this form
        ' enables the button again.
        If mensaje <> String.Empty Then
            cmdRefresh.Enabled = False

            MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " & Chr(10) + Chr(13) + Chr(13) + mensaje, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim obj As Object
        Dim res As WebServiceAFIP.WSFEv2.FEPtoVentaResponse = New WebServiceAFIP.WSFEv2.FEPtoVentaResponse
        Dim WSFEAFIP As WSFE_AFIPv2 = New WSFE_AFIPv2
        Dim objWsError As WsError = New WsError
        Dim i As Integer
        Dim strPtoVta As String = ""

        lvPtosVta.Items.Clear()

        ' Runs before the query, which passes TokenAct and SignAct along with the CUIT.
        Call VarYProc.CompLogin()
        obj = WSFEAFIP.FE_ParamGetPtosVenta(TokenAct, SignAct, CLng(CUITEmp))
        ' The call returns either a WsError or an FEPtoVentaResponse, so the runtime type name
        ' chooses the branch.
        If obj.GetType().ToString().Trim() = "WebServiceAFIP.WsError" Then
            objWsError = CType(obj, WsError)
            MessageBox.Show("Error al verificar puntos de venta." & Chr(13) + Chr(10) + Chr(13) + Chr(10) + "Error: " & objWsError.strErrDsc & Chr(13) + Chr(10) & "Origen: " & objWsError.strErrOri & Chr(13) + Chr(10) & "Operación: " & objWsError.strErrOper & Chr(13) + Chr(10) & "Excepción: " & objWsError.strErrDet & Chr(13) + Chr(10), "Verificar punto de venta", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            res = CType(obj, WSFEv2.FEPtoVentaResponse)
            For i = 0 To res.ResultGet.Length - 1
                ' Nro 3 becomes "0003", then "0003 - Activo", or "0003 - Bloqueado - Fecha de
                ' Baja: {^…}" when Bloqueado is "S".
                strPtoVta = CStr(res.ResultGet(i).Nro).Trim().PadLeft(4, "0"c)
                strPtoVta = strPtoVta + " - " + IIf(res.ResultGet(i).Bloqueado = "S", "Bloqueado", "Activo")
                If res.ResultGet(i).Bloqueado = "S" Then
                    strPtoVta = strPtoVta & " - Fecha de Baja: {^" & res.ResultGet(i).FchBaja & "}"
                End If
                lvPtosVta.Items.Add(strPtoVta)
            Next i
        End If
    End Sub

    Private Sub frmFEVerificaPtoVta_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmEligeOpc.Show()
    End Sub

    Private Sub frmFEVerificaPtoVta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Dashes and slashes are stripped so CLng can parse CUITEmp in Refrescar; only the first
        ' row is read.
        VarYProc.CUITEmp = CStr(DSGlobal.Tables("Parametr").Rows(0).Item("CUIT")).Replace("-", "").Replace("/", "").Trim
    End Sub

    Private Sub frmFEVerificaPtoVta_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim mensaje As String = verificar()
        If mensaje <> String.Empty Then
            cmdRefresh.Enabled = False

            MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " & Chr(10) + Chr(13) + Chr(13) + mensaje, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
    End Sub
End Class
