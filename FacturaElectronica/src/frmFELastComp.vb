Imports WebServiceAFIP.WSFEv2
Public Class frmFELastComp

    ''' <summary>
    ''' Closing this form shows frmEligeOpc again through its default instance, so the menu comes
    ''' back whether or not a query was made.
    ''' </summary>
    Private Sub frmFELastComp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmEligeOpc.Show()
    End Sub

    ''' <summary>
    ''' Checks type, letter and point of sale in that order and stops at the first one missing,
    ''' putting the focus on it. The web service is called only when all three are present and the
    ''' environment check finds nothing.
    ''' </summary>
    Private Sub cmdConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConsultar.Click
        If cmbTipoComp.SelectedIndex < 0 Then
            MessageBox.Show("Ingrese tipo del comprobante a consultar.", "Último comprobante autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmbTipoComp.Focus()
        ElseIf cmbLetra.SelectedIndex < 0 Then
            MessageBox.Show("Ingrese letra del comprobante a consultar.", "Último comprobante autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmbLetra.Focus()
        ElseIf mtbPtoVta.Text.Trim() = Nothing Then
            MessageBox.Show("Ingrese punto de venta del comprobante a consultar.", "Último comprobante autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mtbPtoVta.Focus()
        Else
            ' Repeats the check from frmFELastComp_Shown at query time. Any non-empty text is
            ' shown as the list of problems, and the inputs and button are disabled, so this form
            ' instance can send no further query.
            Dim l_str_err As String = VarYProc.verificar()
            Select Case l_str_err
                Case Is <> String.Empty
                    cmbLetra.Enabled = False
                    cmbTipoComp.Enabled = False
                    mtbPtoVta.Enabled = False
                    cmdConsultar.Enabled = False
                    MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " & vbLf & vbCr & vbCr & l_str_err, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case Else
                    Dim in_TipoC As Integer
                    Dim oAny As Object
                    Dim oErr As WsError
                    Dim objRes As FERecuperaLastCbteResponse
                    ' Clearing first means a failed query leaves the box empty instead of showing
                    ' an earlier number.
                    txtUltNro.Text = ""
                    ' Runs before TokenAct and SignAct are read by the request below.
                    VarYProc.CompLogin()
                    ' Maps the type text and the letter to the number sent to the service; for
                    ' example "N. Crédito" with "B" gives 8. A text or letter that matches no case
                    ' leaves in_TipoC at 0, and that 0 is still sent.
                    Select Case cmbTipoComp.SelectedItem.Trim
                        Case "Factura"
                            Select Case cmbLetra.SelectedItem.Trim
                                Case "A" : in_TipoC = 1
                                Case "B" : in_TipoC = 6
                            End Select
                        Case "N. Crédito"
                            Select Case cmbLetra.SelectedItem.Trim
                                Case "A" : in_TipoC = 3
                                Case "B" : in_TipoC = 8
                            End Select
                        Case "N. Débito"
                            Select Case cmbLetra.SelectedItem.Trim
                                Case "A" : in_TipoC = 2
                                Case "B" : in_TipoC = 7
                            End Select
                        Case "Factura de Crédito MiPyME"
                            Select Case cmbLetra.SelectedItem.Trim
                                Case "A" : in_TipoC = 201
                                Case "B" : in_TipoC = 206
                            End Select
                        Case "N. Crédito MiPyME"
                            Select Case cmbLetra.SelectedItem.Trim
                                Case "A" : in_TipoC = 203
                                Case "B" : in_TipoC = 208
                            End Select
                        Case "N. Débito MiPyME"
                            Select Case cmbLetra.SelectedItem.Trim
                                Case "A" : in_TipoC = 202
                                Case "B" : in_TipoC = 207
                            End Select
                    End Select
                    ' Convert.ToInt32 throws on point-of-sale text that is not a whole number, and
                    ' CLng does the same for CUITEmp.
                    oAny = New WSFE_AFIPv2().FE_CompUltimoAutorizado(TokenAct, SignAct, CLng(CUITEmp), Convert.ToInt32(mtbPtoVta.Text), in_TipoC)
                    ' The call returns Object, holding either an error or the response. The branch
                    ' is chosen by the full name of its runtime type.
                    If oAny.GetType.ToString.Trim = "WebServiceAFIP.WsError" Then
                        oErr = DirectCast(oAny, WsError)
                        MessageBox.Show("Error: " & oErr.strErrDsc.Trim & vbNewLine & "Origen: " & oErr.strErrOri.Trim & vbNewLine & "Operación: " & oErr.strErrOper.Trim & vbNewLine & "Excepción: " & oErr.strErrDet.Trim & vbNewLine, "Error al consultar último comprobante", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' Point of sale 1 and number 2 become "0001-00000002".
                        objRes = DirectCast(oAny, FERecuperaLastCbteResponse)
                        ' PadLeft only widens, so longer values keep every digit; for example,
                        ' point of sale 12345 stays "12345".
                        txtUltNro.Text = objRes.PtoVta.ToString.PadLeft(4, "0") & "-" & objRes.CbteNro.ToString.PadLeft(8, "0")
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs when the form first appears, so a failed check disables the inputs before the user can
    ''' fill them in.
    ''' </summary>
    Private Sub frmFELastComp_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim l_str_err As String = VarYProc.verificar()
        Select Case l_str_err
            Case Is <> String.Empty
                cmbLetra.Enabled = False
                cmbTipoComp.Enabled = False
                mtbPtoVta.Enabled = False
                cmdConsultar.Enabled = False
                MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " & vbLf & vbCr & vbCr & l_str_err, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub
End Class
