' Startup menu form for the electronic invoicing tool. On load it connects to the database under
' the startup folder or the command-line path, reads the single parameter row into shared globals,
' and selects the first option. The Shown event, a timer and the check button all run one status
' routine, which validates those globals and then queries the web service's dummy method for auth,
' database and application server state. Next and a double-click open one of four child forms
' chosen by the focused item's tag, but only while the last check enabled Next.
Option Strict Off

Public Class frmEligeOpc
    ''' <summary>
    ''' Form-level counter reused as the loop variable in IniSelec, so after a full loop it holds 4
    ''' between calls.
    ''' </summary>
    Dim i As Integer = 0

    Private Sub frmEligeOpc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closes the shared connection that Load set up, including when Load closes the form after
        ' a failed connect.
        HandCon.Close()

    End Sub

    Private Sub frmEligeOpc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Levanta los argumentos de la aplicación
        If My.Application.CommandLineArgs.Count = 0 Then
            ' With no arguments the executable folder plus a trailing backslash is used, so the
            ' database path becomes, for example, C:\App\bases\correo.dbc.
            PathGes = System.Windows.Forms.Application.StartupPath.Trim & "\"
        Else
            ' Command() returns the raw command line, so it must already end with a separator for
            ' the database path concatenation below.
            PathGes = Command()
        End If
        ' On a failed connection nothing below runs, so the parameter globals stay unset.
        If Not ConectaDB(PathGes & "bases\correo.dbc") Then
            Close()
            Exit Sub
        End If

        ' The shared command and adapter are bound to the connection before any query runs.
        ExeCom.Connection = HandCon

        DAdapter = New OleDb.OleDbDataAdapter
        DAdapter.SelectCommand = New OleDb.OleDbCommand
        DAdapter.SelectCommand.Connection = HandCon

        ActTable(DSGlobal, "Parametr", "SELECT parametr.* FROM parametr", False, False)

        ' Only row 0 of parametr is read; an empty table makes Rows(0) throw here.
        SourceCert = DSGlobal.Tables("Parametr").Rows(0).Item("sourceAFIP").ToString.Trim
        PathX509Cert = DSGlobal.Tables("Parametr").Rows(0).Item("CertX509WSAA").ToString.Trim

        ' Dashes and slashes are removed, so "20-12345678-9" becomes "20123456789".
        CUITEmp = DSGlobal.Tables("Parametr").Rows(0).Item("CUIT").ToString.Replace("-", "").Replace("/", "").Trim

        Ws_ConcComp = DSGlobal.Tables("Parametr").Rows(0).Item("Ws_ConcComp")

        Rfc_cbu = DSGlobal.Tables("Parametr").Rows(0).Item("cbu").ToString.Trim

        ' IniSelec acts on the focused item, so focusing the list and selecting item 0 gives a
        ' usable default.
        lvOpciones.Select()
        lvOpciones.Items(0).Selected = True

    End Sub

    Private Sub lvOpciones_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvOpciones.DoubleClick

        ' Double-click acts only while Next is enabled, which requires the last status check to
        ' report all servers OK.
        If cmdSiguiente.Enabled Then
            IniSelec()
        End If

    End Sub

    Private Sub cmdSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSiguiente.Click

        IniSelec()

    End Sub

    Private Sub IniSelec()

        ' Only the first four items are checked and the list must hold at least four. Tags are
        ' compared case-insensitively, and the chosen form is shown while this one is only hidden,
        ' so the shared connection stays open.
        For i = 0 To 3
            If lvOpciones.Items(i).Focused Then
                Select Case UCase(lvOpciones.Items(i).Tag)
                    Case UCase("FEAuthRequest")
                        frmFEAuthRequest.Show()
                        Me.Hide()
                    Case UCase("ReobtenerCAE")
                        frmFEReproceso.Show()
                        Me.Hide()
                    Case UCase("UltNroCompAut")
                        frmFELastComp.Show()
                        Me.Hide()
                    Case UCase("VerificaPtoVta")
                        frmFEVerificaPtoVta.Show()
                        Me.Hide()
                End Select
            End If
        Next

    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Close()

    End Sub

    Private Sub tmrServerState_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrServerState.Tick
        Dim Err As String
        Dim VoRes As Object

        Err = String.Empty

        ' Err collects every configuration problem so one message lists them all.
        If SourceCert = String.Empty Then
            Err = Err & " - El source asociado al certificado se encuentra vacío. Complete el campo Source Certificado presente en la pantalla Parámetros, solapa Información"
        End If

        If CUITEmp = String.Empty Then
            Err = Err & " - El nro. de cuit se encuentra vacío. Complete el campo CUIT presente en la pantalla Parámetros, solapa Datos Empresa"
        End If

        If PathX509Cert = String.Empty Then
            Err = Err & " - La ubicación del certificado se encuentra vacío. Complete el campo Path Certificado presente en la pantalla Parámetros, solapa Información"
        Else
            If Not System.IO.File.Exists(PathX509Cert) Then
                Err = Err & " - La ubicación del certificado es incorrecta. Verifique el campo Path Certificado presente en la pantalla Parámetros, solapa Información"
            End If
        End If

        ' In VB an empty string equals Nothing, so this is true only when a message was appended.
        If Err <> Nothing Then
            lblEstadoAuth.Text = "Offline"
            lblEstadoAuth.ForeColor = Color.Red
            lblEstadoDB.Text = "Offline"
            lblEstadoDB.ForeColor = Color.Red
            lblEstadoApp.Text = "Offline"
            lblEstadoApp.ForeColor = Color.Red
            pbServersOn.Visible = False
            pbServersOff.Visible = True
            cmdSiguiente.Enabled = False
            cmdCompServer.Enabled = False
            ' Shown copies cmdCompServer.Enabled into the timer, so a configuration error on the
            ' first check keeps periodic checks off.
            tmrServerState.Enabled = False
            MessageBox.Show("Atención, se detectaron los siguientes inconvenientes de configuración: " & Chr(10) & Chr(13) & Chr(13) & Err, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim WsAFIP_FE As New WSFE_AFIPv2
        Dim ObjRes As New WSFEv2.DummyResponse
        Dim WsError As New WsError

        lblEstadoAuth.Text = "Comprobando"
        lblEstadoDB.Text = "Comprobando"
        lblEstadoApp.Text = "Comprobando"
        lblEstadoAuth.ForeColor = Color.Black
        lblEstadoDB.ForeColor = Color.Black
        lblEstadoApp.ForeColor = Color.Black

        ' FE_Dummy returns either a WsError or a DummyResponse, told apart by the runtime type
        ' name.
        VoRes = WsAFIP_FE.FE_Dummy()

        If VoRes.GetType.ToString.Trim = "WebServiceAFIP.WsError" Then
            WsError = CType(VoRes, WsError)
            lblEstadoAuth.Text = "Offline"
            lblEstadoAuth.ForeColor = Color.Red
            lblEstadoDB.Text = "Offline"
            lblEstadoDB.ForeColor = Color.Red
            lblEstadoApp.Text = "Offline"
            lblEstadoApp.ForeColor = Color.Red
            pbServersOn.Visible = False
            pbServersOff.Visible = True
            ' A service error leaves the check button and timer enabled, so later checks can still
            ' turn Next back on.
            cmdSiguiente.Enabled = False
        Else
            ObjRes = VoRes
            lblEstadoAuth.Text = IIf(ObjRes.AuthServer = "OK", "Online", "Offline")
            lblEstadoAuth.ForeColor = IIf(ObjRes.AuthServer = "OK", Color.Green, Color.Red)
            lblEstadoDB.Text = IIf(ObjRes.DbServer = "OK", "Online", "Offline")
            lblEstadoDB.ForeColor = IIf(ObjRes.DbServer = "OK", Color.Green, Color.Red)
            lblEstadoApp.Text = IIf(ObjRes.AppServer = "OK", "Online", "Offline")
            lblEstadoApp.ForeColor = IIf(ObjRes.AppServer = "OK", Color.Green, Color.Red)
            ' Every server must report "OK". For example, AuthServer "OK" with DbServer "ERR"
            ' keeps Next disabled.
            If ObjRes.AuthServer = "OK" And ObjRes.DbServer = "OK" And ObjRes.AppServer = "OK" Then
                pbServersOn.Visible = True
                pbServersOff.Visible = False
                cmdSiguiente.Enabled = True
            Else
                pbServersOn.Visible = False
                pbServersOff.Visible = True
                cmdSiguiente.Enabled = False
            End If
        End If
    End Sub


    Private Sub cmdCompServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCompServer.Click
        ' The manual check reuses the timer handler, so it applies the same validation and display
        ' rules.
        tmrServerState_Tick(cmdCompServer, New System.EventArgs())
    End Sub

    Private Sub frmEligeOpc_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Run one check right away so the status shows on opening. The timer only fires after its
        ' 150000 ms interval (2.5 minutes), so it is enabled only after this first check, and only
        ' when the configuration is complete.
        tmrServerState_Tick(Me, New System.EventArgs())

        tmrServerState.Enabled = cmdCompServer.Enabled
    End Sub
End Class
