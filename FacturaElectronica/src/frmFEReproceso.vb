' Looks up a stored sales voucher and asks the electronic invoicing web service again for its
' authorization, then writes the returned code and expiry date back to the comp_vta table. The
' user picks a voucher type and letter and types a number shaped "PPPP-NNNNNNNN". The click
' handler checks the setup through VarYProc.verificar, confirms the voucher row exists, logs in,
' queries the service, and either updates the row or shows the service's observations. The number
' box handlers keep the number padded to that shape, and Shown repeats the setup check as soon as
' the form opens.
Imports WebServiceAFIP.WSFEv2
Public Class frmFEReproceso
    Dim SqlCom As String
    Private WithEvents btnAux As New Button

    ''' <summary>
    ''' Closing this form brings the option picker frmEligeOpc back into view.
    ''' </summary>
    Private Sub frmFEReproceso_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmEligeOpc.Show()
    End Sub


    ''' <summary>
    ''' Checks run in order: type, letter, then number, and the first empty one gets the focus.
    ''' After that the setup check, row lookup and service query must all pass before anything is
    ''' written.
    ''' </summary>
    Private Sub cmdRetramitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRetramitar.Click
        If cmbTipoComp.SelectedIndex < 0 Then
            MessageBox.Show("Ingrese tipo del comprobante a retramitar.", "Retramitante de CAE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmbTipoComp.Focus()
        ElseIf cmbLetra.SelectedIndex < 0 Then
            MessageBox.Show("Ingrese letra del comprobante a retramitar.", "Retramitante de CAE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmbLetra.Focus()
        ElseIf mtbNroCompIni.Text.Trim() = "-" Or mtbNroCompIni.Text.Trim() = Nothing Then
            MessageBox.Show("Ingrese número del comprobante a retramitar.", "Retramitante de CAE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mtbNroCompIni.Focus()
        Else
            ' verificar returns an empty string when all is well; any text it returns lists the
            ' problems. Once problems are found, every input and the button are disabled, and
            ' nothing here turns them back on.
            Dim l_str_err As String = VarYProc.verificar()
            Select Case l_str_err
                Case Is <> String.Empty
                    cmbLetra.Enabled = False
                    cmbTipoComp.Enabled = False
                    mtbNroCompIni.Enabled = False
                    cmdRetramitar.Enabled = False
                    MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " & vbLf & vbCr & vbCr & l_str_err, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case Else
                    Dim l_str_SqlCom As String
                    ' The ALLTRIM and == comparisons are FoxPro-style exact matches, so the number
                    ' must match the padded "PPPP-NNNNNNNN" text stored in the row.
                    l_str_SqlCom = "SELECT comp_vta.* FROM comp_vta WHERE ALLTRIM(tipo_comp) == '" & cmbTipoComp.SelectedItem.Trim & "' AND " & _
                             "ALLTRIM(letra) == '" & cmbLetra.SelectedItem.Trim & "' AND " & _
                             "ALLTRIM(nro_comp) == '" & mtbNroCompIni.Text & "'"
                    ' Reloads dsMain's comp_vta table with only the matching rows, so the row
                    ' count below tells whether the voucher exists.
                    VarYProc.ActTable(dsMain, "comp_vta", l_str_SqlCom, True, False)
                    With dsMain.Tables("comp_vta").Rows
                        Select Case .Count
                            Case 0
                                MessageBox.Show("El comprobante no se encuentra en la base de datos tal como fue ingresado.", "Retramitante de CAE", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                cmbTipoComp.Focus()
                            Case Else
                                Dim FEWS As WSFE_AFIPv2
                                Dim objRes As FECompConsultaResponse
                                Dim l_itm As Integer
                                Dim in_TipoC As Integer
                                Dim l_int_PtoVta As Integer
                                Dim l_str_dsp As String
                                Dim l_str_MsgErrs As String
                                Dim l_str_FchVto As String
                                Dim oAny As Object
                                Dim oErr As WsError
                                ' Login has to happen before the query, which sends TokenAct and
                                ' SignAct as its credentials.
                                VarYProc.CompLogin()
                                FEWS = New WSFE_AFIPv2
                                objRes = New FECompConsultaResponse
                                ' Turns the chosen type name and letter into the numeric voucher
                                ' type the service expects, with a separate pair of codes for A
                                ' and B within each type.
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
                                ' Splits the padded number at the dash. For example,
                                ' "0003-00001234" gives point of sale 3 and voucher number 1234.
                                ' The number is stored in the string l_str_dsp as "1234", which is
                                ' why the text must already have the 4+5+8 shape.
                                l_int_PtoVta = Convert.ToInt32(mtbNroCompIni.Text.Substring(0, 4)) : l_str_dsp = Convert.ToInt64(mtbNroCompIni.Text.Substring(5, 8))
                                oAny = FEWS.FE_CompConsultar(TokenAct, SignAct, Convert.ToInt64(CUITEmp), in_TipoC, l_str_dsp, l_int_PtoVta)
                                l_str_MsgErrs = ""
                                ' The service returns either a WsError or a FECompConsultaResponse
                                ' through the same Object. The runtime type name tells which one
                                ' it is before the cast.
                                If oAny.GetType.ToString.Trim = "WebServiceAFIP.WsError" Then
                                    oErr = DirectCast(oAny, WsError)
                                    MessageBox.Show("Error: " & oErr.strErrDsc.Trim & vbNewLine & "Origen: " & oErr.strErrOri.Trim & vbNewLine & "Operación: " & oErr.strErrOper.Trim & vbNewLine & "Excepción: " & oErr.strErrDet.Trim & vbNewLine, "Error al tramitar CAE", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Else
                                    objRes = DirectCast(oAny, FECompConsultaResponse)
                                    ' Rebuilds the number from the service's own point of sale and
                                    ' starting voucher. For example, 3 and 1234 become
                                    ' "0003-00001234".
                                    l_str_dsp = objRes.ResultGet.PtoVta.ToString.Trim.PadLeft(4, "0") & "-" & objRes.ResultGet.CbteDesde.ToString().Trim.PadLeft(8, "0")
                                    ' "A" is the only result that updates the row. Any other
                                    ' result falls through to listing the observations.
                                    If objRes.ResultGet.Resultado.Trim = "A" Then
                                        ' FchVto arrives as yyyymmdd and is cut into "yyyy - mm -
                                        ' dd", so it fits inside the {^...} strict date literal of
                                        ' the UPDATE.
                                        l_str_FchVto = objRes.ResultGet.FchVto.Substring(0, 4) & " - " & objRes.ResultGet.FchVto.Substring(4, 2) & " - " & objRes.ResultGet.FchVto.Substring(6, 2)
                                        ' The WHERE clause repeats the same three conditions as
                                        ' the lookup, so the update hits the row that was just
                                        ' found.
                                        ExeCom.CommandText = "UPDATE comp_vta SET cae = '" & objRes.ResultGet.CodAutorizacion.Trim() & "', f_vtocae = {^" & l_str_FchVto & "} WHERE ALLTRIM(tipo_comp) == '" & cmbTipoComp.SelectedItem.Trim & "' AND " & _
                        "ALLTRIM(letra) == '" & cmbLetra.SelectedItem.Trim & "' AND " & _
                        "ALLTRIM(nro_comp) == '" & mtbNroCompIni.Text & "'"
                                        ExeCom.ExecuteNonQuery()
                                        MessageBox.Show("El comprobante fue retramitado exitosamente.", "Retramitante de CAE", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        ' Joins every observation into one line of the form
                                        ' "Código<code> - Detalle: <message> - ".
                                        For l_itm = 0 To objRes.ResultGet.Observaciones.Length - 1
                                            l_str_MsgErrs &= "Código" & objRes.ResultGet.Observaciones(l_itm).Code.ToString.Trim & " - Detalle: " & objRes.ResultGet.Observaciones(l_itm).Msg.Trim & " - "
                                        Next l_itm
                                        ' Apostrophes are removed from the joined message before
                                        ' it is shown.
                                        l_str_MsgErrs = l_str_MsgErrs.Replace("'", "")
                                        MessageBox.Show(l_str_MsgErrs, "Retramitante de CAE", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End If
                                End If
                        End Select
                    End With
            End Select
        End If
    End Sub

    Private Sub mtbNroCompIni_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtbNroCompIni.LostFocus
        ' A box left as just "-" is cleared. Otherwise CompletaCeros pads the text to 4 digits
        ' before the dash and 8 after, which the Substring calls in the click handler rely on.
        mtbNroCompIni.Text = IIf(mtbNroCompIni.Text.Trim <> "-", VarYProc.CompletaCeros(mtbNroCompIni.Text, 4, 8), "")
    End Sub
    Private Sub mtbNroCompIni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbNroCompIni.KeyDown
        ' Typing "-" reformats the text and puts the caret at position 5, the first digit after
        ' the dash. KeyDown, since Mono's MaskedTextBox raises no KeyPress.
        If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
            mtbNroCompIni.Text = VarYProc.CompletaCeros(mtbNroCompIni.Text, 4, 8)
            mtbNroCompIni.SelectionStart = 5
        End If
    End Sub

    ''' <summary>
    ''' Runs the same setup check as the click handler when the form first appears. If it finds
    ''' problems, the inputs are locked before the user can type anything.
    ''' </summary>
    Private Sub frmFEReproceso_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim l_str_err As String = VarYProc.verificar()
        Select Case l_str_err
            Case Is <> String.Empty
                cmbLetra.Enabled = False
                cmbTipoComp.Enabled = False
                mtbNroCompIni.Enabled = False
                cmdRetramitar.Enabled = False
                MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " & vbLf & vbCr & vbCr & l_str_err, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub
End Class
