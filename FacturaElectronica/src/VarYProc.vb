Imports System.Data.OleDb

''' <summary>
''' Holds the shared database, web service and credential state for the invoicing program, along
''' with helpers that use it. ConectaDB opens the shared OleDb connection to a Visual FoxPro data
''' source. ActTable then refills named tables of DSGlobal through the shared adapter, and the
''' shared ExeCom command runs the inserts and updates. CompLogin reads the newest stored login
''' ticket from CMSLogin and reuses its token and sign while it is unexpired; otherwise it requests
''' a new ticket and stores it in 255-character pieces. verificar probes the AFIP service status,
''' while PopupCal, MostrarView and DescErr support the forms.
''' </summary>
Module VarYProc

    'Variables y objetos
    Public HandCon As New OleDbConnection
    Public ComBuild As New OleDbCommandBuilder
    ''' <summary>
    ''' Declared but not created here; ActTable needs it to exist with a SelectCommand before its
    ''' first call.
    ''' </summary>
    Public DAdapter As OleDbDataAdapter
    ''' <summary>
    ''' Shared by CompLogin, AppendX255 and InsertX255, which reset its CommandText each time; the
    ''' parameterised callers clear its Parameters afterwards so none leak into the next statement.
    ''' </summary>
    Public ExeCom As New OleDbCommand
    Public DSGlobal As New DataSet
    ''' <summary>
    ''' PopupCal sets this calendar's layout and returns its selected date.
    ''' </summary>
    Public calObj As New MonthCalendar
    Public Const UrlWSFE As String = "https://wswhomo.afip.gov.ar/wsfe/service.asmx?WSDL"
    Public Const UrlWSAA As String = "https://wsaahomo.afip.gov.ar/ws/services/LoginCms?wsdl"
    Public Const DNAFIP As String = "cn=wsaahomo,o=afip,c=ar,serialNumber=CUIT 33693450239"
    Public PathGes As String
    Public SourceCert As String
    Public PathX509Cert As String
    Public Ws_ConcComp As Integer
    ''' <summary>
    ''' Set by CompLogin, either from the newest stored ticket or from a freshly requested one.
    ''' </summary>
    Public TokenAct As String
    Public SignAct As String
    Public CUITEmp As String
    Public Rfc_cbu As String

    ''' <summary>
    ''' Zero-pads two fields of argNro and skips the single separator character between them. For
    ''' example, "  12-345" with 4 and 8 gives "0012" plus "00000345". If the second field is blank,
    ''' only the first padded part is returned.
    ''' </summary>
    Function CompletaCeros(ByVal argNro As String, ByVal argCant1 As Integer, ByVal argCant2 As Integer) As Object
        Return Mid(argNro, 1, argCant1).Trim.PadLeft(argCant1, "0") + IIf(Mid(argNro, argCant1 + 2, argCant2).Trim <> "", Mid(argNro, argCant1 + 2, argCant2).Trim.PadLeft(argCant2, "0"), "")
    End Function

    Public Function ConectaDB(ByVal argLocDB As String) As Boolean
        Try
            ' Setting ConnectionString while HandCon is already open throws; the Catch then
            ' reports it and returns False.
            HandCon.ConnectionString = "Provider=VFPOLEDB.1;Data Source=" & Trim(argLocDB)
            HandCon.Open()
            If HandCon.State = ConnectionState.Open Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Error al conectar con base de datos (directorio bases)" & ControlChars.CrLf & ControlChars.CrLf & " - Origen: " + ex.Source + ControlChars.CrLf & " - Descripción: " + ex.Message & ControlChars.CrLf & " - Path configurado: " & Trim(argLocDB), "Soltalia Group - Web Service Factura Electrónica", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Sub ActTable(ByRef dsSet As DataSet, ByVal cTabla As String, ByVal SQLC As String, Optional ByVal Clr As Boolean = True, Optional ByVal Blank As Boolean = False)
        Try
            ' Clearing a table not yet in the DataSet fails, and that failure is ignored, so the
            ' first load still works; Fill then creates the table.
            If Clr = True Then dsSet.Tables.Item(cTabla).Clear()
        Catch ex As Exception
        End Try
        DAdapter.SelectCommand.CommandText = SQLC
        DAdapter.Fill(dsSet, cTabla)
        ' Inserts an all-empty row at index 0 so callers get a blank first choice.
        If Blank = True Then dsSet.Tables(cTabla).Rows.InsertAt(dsSet.Tables(cTabla).NewRow, 0)
    End Sub

    Public Function PopupCal(Optional ByVal argCantX As Integer = 3, Optional ByVal argCantY As Integer = 1, Optional ByVal argFormato As String = "dd/MM/yyyy") As String
        Dim MCSize As Size

        ' Caps the grid at 3 months across and 2 down; smaller or non-positive values are passed
        ' through unchanged.
        MCSize.Width = IIf(argCantX > 3, 3, argCantX)
        MCSize.Height = IIf(argCantY > 2, 2, argCantY)
        calObj.CalendarDimensions = MCSize

        frmCalendario.ShowDialog()

        ' Read after the modal dialog closes, so the date returned is whatever calObj holds at
        ' that point.
        Return calObj.SelectionStart.ToString(argFormato)
    End Function

    Public Sub MostrarView(ByVal argds As DataSet)
        ' The form is shown modelessly, so this method returns at once.
        frmErrView.dt = argds
        frmErrView.Show()
    End Sub

    ''' <summary>
    ''' Returns an empty string when every check passes; otherwise it returns one message per
    ''' problem found.
    ''' </summary>
    Public Function verificar() As String
        Dim ret As String = String.Empty

        If My.Computer.Network.IsAvailable = False Then
            ret &= " - Se detectó algún inconveniente en la conexión a internet. Verifique su conexión a internet antes de continuar con el proceso." & ControlChars.Lf & ControlChars.Cr
            Return ret
        End If

        Dim ws As New WebServiceAFIP.WSFE_AFIPv2
        Dim objResponse As New WebServiceAFIP.WSFEv2.DummyResponse
        Dim objError As New WebServiceAFIP.WsError
        Dim objOut As Object

        Try
            objOut = ws.FE_Dummy()
            ' FE_Dummy returns either an error object or a status response, and the two are told
            ' apart by type name.
            If objOut.GetType.ToString.Trim = "WebServiceAFIP.WsError" Then
                objError = objOut
                ret &= " - Se detectó un inconveniente en el web service de la AFIP que impide acceder al mismo" & ControlChars.Lf & ControlChars.Cr
            Else
                objResponse = objOut
                If objResponse.AuthServer <> "OK" Then
                    ret &= " - Se detectó un inconveniente en el web service de autentificación de la AFIP " & ControlChars.Lf & ControlChars.Cr
                End If
                If objResponse.AppServer <> "OK" Then
                    ret &= " - Se detectó un inconveniente en el funcionamiento general correspondiente al web service de la AFIP " & ControlChars.Lf & ControlChars.Cr
                End If
                If objResponse.DbServer <> "OK" Then
                    ret &= " - Se detectó un inconveniente en la base de datos correspondiente al web service de la AFIP " & ControlChars.Lf & ControlChars.Cr
                End If
            End If
        Catch ex As Exception
            ' Unlike the other messages, this one gets no line ending.
            ret &= " - Se detectó el siguiente inconveniente en el web service de la AFIP: " & ex.Message
        End Try

        Return ret
    End Function

    Public Sub CompLogin()
        Dim dtFecExp As Date
        Dim strHorExp As String
        Dim bolVenc As Boolean
        Dim objService As New WS_AUTH
        Dim objError As New WsError
        Dim objOut As Object
        Dim objResponse As New TicketResponse
        Dim intCodLog As Integer

        ' Rows are ordered by codlog, so the last row is taken as the newest ticket.
        Call ActTable(DSGlobal, "CMSLogin", "SELECT CMSLogin.* FROM CMSLogin ORDER BY CMSLogin.codlog")
        If DSGlobal.Tables("CMSLogin").Rows.Count >= 1 Then
            dtFecExp = DSGlobal.Tables("CMSLogin").Rows(DSGlobal.Tables("CMSLogin").Rows.Count - 1)("fecha_exp")
            strHorExp = DSGlobal.Tables("CMSLogin").Rows(DSGlobal.Tables("CMSLogin").Rows.Count - 1)("hora_exp")
            ' And binds tighter than Or, so the ticket counts as expired if its date is before
            ' today, or if it is today and its time is earlier than now. The yyyyMMdd and HH:mm:ss
            ' strings sort like the values they encode.
            If dtFecExp.ToString("yyyyMMdd") < Date.Today.ToString("yyyyMMdd") Or dtFecExp.ToString("yyyyMMdd") = Date.Today.ToString("yyyyMMdd") And strHorExp < Date.Now.ToString("HH:mm:ss") Then
                bolVenc = True
            Else
                TokenAct = DSGlobal.Tables("CMSLogin").Rows(DSGlobal.Tables("CMSLogin").Rows.Count - 1)("token")
                SignAct = DSGlobal.Tables("CMSLogin").Rows(DSGlobal.Tables("CMSLogin").Rows.Count - 1)("sign")
                bolVenc = False
            End If
        Else
            bolVenc = True
        End If

        If bolVenc = True Then
            ' When this call fails, TokenAct and SignAct keep their previous values.
            objOut = objService.AUTH_Login(SourceCert, "wsfe", PathX509Cert)
            If objOut.GetType.ToString.Trim = "WebServiceAFIP.WsError" Then
                objError = objOut
                MessageBox.Show("Error al obtener credenciales." & ControlChars.CrLf & ControlChars.CrLf & "Error: " & objError.strErrDsc & ControlChars.CrLf & "Origen: " & objError.strErrOri & ControlChars.CrLf & "Operación: " & objError.strErrOper & ControlChars.CrLf & "Excepción: " & objError.strErrDet & ControlChars.CrLf, "Solicitud de credenciales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                objResponse = objOut
                If DSGlobal.Tables("CMSLogin").Rows.Count = 0 Then
                    intCodLog = 0
                Else
                    intCodLog = DSGlobal.Tables("CMSLogin").Rows(DSGlobal.Tables("CMSLogin").Rows.Count - 1)("codlog")
                End If
                ' Token and sign start empty because AppendX255 then concatenates them piece by
                ' piece.
                ExeCom.CommandText = "INSERT INTO CMSLogin (codlog, token, sign, fecha_gen, hora_gen, fecha_exp, hora_exp) VALUES (?, '', '', ?, ?, ?, ? )"
                ExeCom.Parameters.Clear()
                ' Str puts a leading space on positive numbers, so it is trimmed first; a last
                ' codlog of 41 gives "00042".
                ExeCom.Parameters.AddWithValue("?", Str(intCodLog + 1).Trim.PadLeft(5, "0"))
                ' Only the date part is kept; the times are stored as text for the expiry
                ' comparison in the check above.
                ExeCom.Parameters.Add("?", OleDbType.DBDate).Value = Date.Parse(objResponse.strTRGenDate.Trim, System.Globalization.CultureInfo.InvariantCulture).Date
                ExeCom.Parameters.AddWithValue("?", objResponse.strTRGenTime.Trim)
                ExeCom.Parameters.Add("?", OleDbType.DBDate).Value = Date.Parse(objResponse.strTRExpDate.Trim, System.Globalization.CultureInfo.InvariantCulture).Date
                ExeCom.Parameters.AddWithValue("?", objResponse.strTRExpTime.Trim)
                Try
                    ExeCom.ExecuteNonQuery()
                Finally
                    ExeCom.Parameters.Clear()
                End Try
                Call AppendX255("UPDATE CMSLogin SET token = token + ? WHERE codlog = ?", objResponse.strTRToken.Trim, Str(intCodLog + 1).Trim.PadLeft(5, "0"))
                Call AppendX255("UPDATE CMSLogin SET sign = sign + ? WHERE codlog = ?", objResponse.strTRSing.Trim, Str(intCodLog + 1).Trim.PadLeft(5, "0"))
                ' Reloads the table so DSGlobal includes the newly inserted row.
                Call ActTable(DSGlobal, "CMSLogin", "SELECT CMSLogin.* FROM CMSLogin ORDER BY CMSLogin.codlog")
                TokenAct = objResponse.strTRToken.Trim
                SignAct = objResponse.strTRSing.Trim
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs argSentUpdate once for each piece of at most 255 characters, binding the piece and then
    ''' argCodLog. For example, 600 characters run at offsets 0, 255 and 510 with lengths 255, 255
    ''' and 90. An empty string runs nothing.
    ''' </summary>
    Private Sub AppendX255(ByVal argSentUpdate As String, ByVal argField255 As String, ByVal argCodLog As String)
        Try
            For intI As Integer = 0 To argField255.Length - 1 Step 255
                ExeCom.CommandText = argSentUpdate
                ExeCom.Parameters.Clear()
                ExeCom.Parameters.AddWithValue("?", argField255.Substring(intI, Math.Min(255, argField255.Length - intI)))
                ExeCom.Parameters.AddWithValue("?", argCodLog)
                ExeCom.ExecuteNonQuery()
            Next
        Finally
            ExeCom.Parameters.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Splices each piece of argField255 directly into the SQL text between argSentUpdate and
    ''' argSentWhere, so the caller's text must supply any quoting.
    ''' </summary>
    Public Sub InsertX255(ByVal argSentUpdate As String, ByVal argField255 As String, ByVal argSentWhere As String)
        Dim intI As Integer
        Dim intcant255 As Integer

        intcant255 = Int(Len(argField255) / 255)
        ' Rounds the piece count up: 600 characters gives Int(2.35)=2, then 3.
        intcant255 = intcant255 + IIf(Len(argField255) / 255 > intcant255, 1, 0)
        For intI = 0 To intcant255 - 1
            If argField255.Substring(255 * intI).Length > 255 Then
                ExeCom.CommandText = argSentUpdate & argField255.Substring(255 * intI, 255) & argSentWhere
            Else
                ExeCom.CommandText = argSentUpdate & argField255.Substring(255 * intI) & argSentWhere
            End If
            ExeCom.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Maps a ";"-separated list of codes to their descriptions, joined by the literal marker
    ''' "&lt;CRLF&gt;". For example, "01;05" gives the description for 01, then "&lt;CRLF&gt;", then
    ''' the description for 05. Codes not found in dtErrorCode are skipped.
    ''' </summary>
    Public Function DescErr(ByVal argCodErr As String, ByRef dtErrorCode As DataTable) As String
        Dim vecCodErr() As String
        Dim intCErr As Integer
        Dim intI As Integer
        Dim strDec As String
        strDec = ""
        vecCodErr = argCodErr.Trim.Split(";")
        ' "00" is treated as no error and gives an empty result.
        If argCodErr.Trim = "00" Then
            Return ""
        End If
        For intCErr = 0 To vecCodErr.Length - 1
            For intI = 0 To dtErrorCode.Rows.Count - 1
                If vecCodErr(intCErr).Trim = CStr(dtErrorCode.Rows(intI)("coderr")).Trim Then
                    strDec += IIf(strDec <> "", "<CRLF>", "") & CStr(dtErrorCode.Rows(intI)("descrip")).Trim
                    ' Only the first matching row is used for each code.
                    Exit For
                End If
            Next
        Next
        Return strDec
    End Function
End Module
