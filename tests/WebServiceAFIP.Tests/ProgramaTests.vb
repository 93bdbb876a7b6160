' The program's jobs, run as its users run them. Each test runs twice: in the test run it makes a fresh
' data dir and starts itself in a child process (this assembly, with the data dir as its only argument,
' as the program is started); in the child it starts frmEligeOpc and drives the forms.
Public Class ProgramaTests
    ''' <summary>
    ''' Holds the captions and texts of message boxes and unhandled UI exceptions caught in the
    ''' child, in order. Tests assert on it, and Main prints it when a test fails.
    ''' </summary>
    Shared ReadOnly Mensajes As New List(Of String)
    ''' <summary>
    ''' Five levels up from the output directory, the root that holds the stubs folder.
    ''' </summary>
    Shared ReadOnly Raiz As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
    ''' <summary>
    ''' Shared, so the login is done once per test-run process and reused by every Padre call.
    ''' </summary>
    Shared Ticket As TicketResponse

    ' In the test run: runs this test in a child on a fresh sample database (plus the SQL given), its
    ' invoices numbered after the last ones the AFIP stand-in authorized; True. In the child: False.
    Private Shared Function Padre(Optional ByVal sql As String = "", <CallerMemberName> Optional ByVal prueba As String = "") As Boolean
        ' The child runs with PRUEBA set to this test's name, so when the same test body reaches
        ' Padre there it returns False and goes on. The parent does the setup below.
        If Environment.GetEnvironmentVariable("PRUEBA") = prueba Then Return False
        Dim cert = Path.Combine(Raiz, "stubs/afip/firma.p12"), ws As New WSFE_AFIPv2
        If Ticket Is Nothing Then Ticket = New WS_AUTH().AUTH_Login("serialNumber=CUIT 20123456786,CN=facturacion,O=Ejemplo,C=AR", "wsfe", cert)
        ' Each tuple is name, letter and AFIP voucher type code. The last number authorized on
        ' point of sale 1 is added to the numeric part of every matching invoice, so
        ' '0001-00000001' with ult 5 becomes '0001-00000006'. The update is prepended, so the
        ' caller's SQL runs after the renumbering.
        For Each t In {("Factura", "A", 1), ("Factura", "B", 6), ("N. Crédito", "A", 3)}
            Dim ult = ws.FE_CompUltimoAutorizado(Ticket.strTRToken, Ticket.strTRSing, 20123456786, 1, t.Item3).CbteNro
            sql = $"UPDATE comp_vta SET nro_comp = '0001-' || printf('%08d', substr(nro_comp, 6) + {ult}) WHERE tipo_comp = '{t.Item1}' AND letra = '{t.Item2}';" & sql
        Next
        ' A random temporary folder per run. The trailing slash added when it is passed to the
        ' child lets code there append "bases/correo.dbc" directly.
        Dim datos = Path.Combine(Path.GetTempPath(), "prueba-" & Path.GetRandomFileName())
        Directory.CreateDirectory(datos & "/bases")
        ' sqlite3 reads the sample script from standard input, with CERTPATH replaced by the real
        ' certificate path.
        Correr("sqlite3", datos & "/bases/correo.dbc", File.ReadAllText(Path.Combine(Raiz, "stubs/vfpoledb/correo.sql")).Replace("CERTPATH", cert) & sql)
        ' Starts this assembly under mono with the data folder as its argument and PRUEBA naming
        ' the test.
        Correr("mono", $"""{New Uri(GetType(ProgramaTests).Assembly.CodeBase).LocalPath}"" {datos}/", Nothing, prueba)
        ' Reached only if both processes succeed, because Correr's assertion throws. On failure
        ' the folder is left in place.
        Directory.Delete(datos, True)
        Return True
    End Function

    Private Shared Sub Correr(ByVal prog As String, ByVal args As String, ByVal entrada As String, Optional ByVal prueba As String = Nothing)
        ' All streams are redirected. Input is written and closed at once, so sqlite3 sees the end
        ' of its script. A Nothing input writes nothing.
        Dim info As New ProcessStartInfo(prog, args) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        If prueba IsNot Nothing Then info.EnvironmentVariables("PRUEBA") = prueba
        Using p = Process.Start(info)
            p.StandardInput.Write(entrada) : p.StandardInput.Close()
            ' Both output pipes are read asynchronously before waiting, so a child that fills a
            ' pipe cannot block the wait. After 180000 ms (3 minutes) the child is killed, and the
            ' assertion message carries everything it wrote.
            Dim salida = p.StandardOutput.ReadToEndAsync(), errores = p.StandardError.ReadToEndAsync(), fin = p.WaitForExit(180000)
            If Not fin Then p.Kill()
            Assert.True(fin AndAlso p.ExitCode = 0, $"{prog} {prueba}: {salida.Result}{errores.Result}")
        End Using
    End Sub

    ' The child: runs the test named in PRUEBA; message boxes are recorded ("caption|text") and closed.
    Shared Sub Main()
        ' A forms timer ticks every 100 ms on the UI thread while forms pump messages. It finds
        ' open message boxes by type name, records "caption|text" (the text is read by reflection
        ' from a private field) and closes each box by setting its DialogResult.
        Dim reloj As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler reloj.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList()
                                       Mensajes.Add(f.Text & "|" & f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       f.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        ' Unhandled UI exceptions are recorded with caption "Excepción" instead of being shown.
        AddHandler Application.ThreadException, Sub(s, e) Mensajes.Add("Excepción|" & e.Exception.Message)
        Try
            ' Invokes the test method by name on a new instance. An assertion failure arrives as
            ' TargetInvocationException; its inner exception and the recorded messages go to
            ' standard error with exit code 1, which makes Correr's assertion fail with that text.
            ' Environment.Exit ends the process even with forms still open.
            GetType(ProgramaTests).GetMethod(Environment.GetEnvironmentVariable("PRUEBA")).Invoke(New ProgramaTests, Nothing)
            Environment.Exit(0)
        Catch ex As TargetInvocationException
            Console.Error.WriteLine(ex.InnerException.ToString() & vbLf & String.Join(vbLf, Mensajes))
            Environment.Exit(1)
        End Try
    End Sub

    ''' <summary>
    ''' Pumps messages every 20 ms. Without a condition it runs for half a second; with one, until
    ''' it holds or 30 seconds pass. A timeout raises nothing, so the callers' assertions detect it.
    ''' </summary>
    Private Shared Sub Bombear(Optional ByVal hasta As Func(Of Boolean) = Nothing)
        Dim fin = Date.Now.AddSeconds(If(hasta Is Nothing, 0.5, 30))
        Do
            Application.DoEvents() : Threading.Thread.Sleep(20)
        Loop Until Date.Now > fin OrElse (hasta IsNot Nothing AndAlso hasta())
    End Sub

    ' The program's start: the start form shown, its Load and Shown run.
    Private Shared Sub Iniciar()
        My.MyProject.Forms.frmEligeOpc.Show()
        ' Waits until the auth status label no longer shows its initial "Valor", meaning the start
        ' checks have set it.
        Bombear(Function() My.MyProject.Forms.frmEligeOpc.lblEstadoAuth.Text <> "Valor")
    End Sub

    ' A menu option, then Siguiente.
    Private Shared Sub Elegir(ByVal opcion As Integer)
        With My.MyProject.Forms.frmEligeOpc
            If Not .Visible Then Iniciar()
            ' Focusing an item chooses the option Siguiente acts on. The tests use 0 for Tramitar,
            ' 1 for retramitar, 2 for the last number and 3 for points of sale.
            .lvOpciones.Items(opcion).Focused = True
            .cmdSiguiente.PerformClick()
        End With
        Bombear()
    End Sub

    Private Shared Function Leer(ByVal sql As String) As DataRowCollection
        Dim ds As New DataSet
        ' ActTable fills table "t" of the new DataSet with the query's rows.
        VarYProc.ActTable(ds, "t", sql)
        Return ds.Tables("t").Rows
    End Function

    ' Tramitar: the invoices of this type and letter ("" for all), a description, Tramitar.
    Private Shared Sub Tramitar(ByVal tipo As String, ByVal letra As String)
        Elegir(0)
        With My.MyProject.Forms.frmFEAuthRequest
            .cmbTipoComp.SelectedItem = tipo
            .cmbLetra.SelectedItem = letra
            .cmdFiltrar.PerformClick()
            .txtDescrip.Text = "Lote de prueba"
            .cmdObtenerCAE.PerformClick()
        End With
        Bombear()
    End Sub

    ' Back to the menu from Tramitar: closes the result and the form.
    Private Shared Sub Volver()
        ' The result view is closed first, then the request form.
        My.MyProject.Forms.frmErrView.cmdSalir.PerformClick()
        My.MyProject.Forms.frmFEAuthRequest.Close()
        Bombear()
    End Sub

    <Fact>
    Public Sub Inicio_LeeParametrYMuestraElServicioOnline()
        If Padre() Then Return
        Iniciar()
        Assert.Equal("serialNumber=CUIT 20123456786,CN=facturacion,O=Ejemplo,C=AR", VarYProc.SourceCert)
        Assert.Equal(Path.Combine(Raiz, "stubs/afip/firma.p12"), VarYProc.PathX509Cert)
        Assert.Equal("20123456786", VarYProc.CUITEmp)
        Assert.Equal(1, VarYProc.Ws_ConcComp)
        Assert.Equal("2850590940090418135201", VarYProc.Rfc_cbu)
        With My.MyProject.Forms.frmEligeOpc
            ' The auth, database and application status labels are all expected to be green
            ' "Online".
            For Each l In {.lblEstadoAuth, .lblEstadoDB, .lblEstadoApp}
                Assert.Equal("Online", l.Text)
                Assert.Equal(Color.Green, l.ForeColor)
            Next
            Assert.True(.pbServersOn.Visible And .cmdSiguiente.Enabled)
        End With
        Assert.Empty(Mensajes)
    End Sub

    <Fact>
    Public Sub Inicio_SinCuitAvisaYDeshabilitaSiguiente()
        ' With an empty CUIT, one warning is shown, auth stays Offline and Siguiente is disabled.
        If Padre("UPDATE parametr SET cuit = '';") Then Return
        Iniciar()
        Assert.Contains("El nro. de cuit se encuentra vacío", Assert.Single(Mensajes))
        Assert.Equal("Offline", My.MyProject.Forms.frmEligeOpc.lblEstadoAuth.Text)
        Assert.False(My.MyProject.Forms.frmEligeOpc.cmdSiguiente.Enabled)
    End Sub

    <Fact>
    Public Sub Inicio_SinBaseAvisaYCierra()
        If Padre() Then Return
        ' Command() is the data folder with its trailing slash. The database is deleted before the
        ' start form loads. Show is used instead of Iniciar because the form closes itself rather
        ' than setting the label Iniciar waits for.
        File.Delete(Command() & "bases/correo.dbc")
        Dim menu = My.MyProject.Forms.frmEligeOpc
        menu.Show()
        Bombear()
        Assert.Contains("Error al conectar con base de datos", Mensajes(0))
        ' The connection error must be handled as a message, not surface as an unhandled
        ' exception.
        Assert.DoesNotContain(Mensajes, Function(m) m.StartsWith("Excepción|"))
        Assert.True(menu.IsDisposed)
    End Sub

    <Fact>
    Public Sub CompLogin_GuardaElTicketEnTrozosYLoReusaMientrasNoVence()
        If Padre() Then Return
        Iniciar()
        ' The second call reuses the stored ticket, so only one row exists. Token and sign longer
        ' than 255 characters must come back whole from the table.
        VarYProc.CompLogin()
        VarYProc.CompLogin()
        Dim filas = Leer("SELECT codlog, token, sign FROM CMSLogin ORDER BY codlog")
        Assert.Equal(1, filas.Count)
        Assert.True(VarYProc.TokenAct.Length > 255 And VarYProc.SignAct.Length > 255)
        Assert.Equal(VarYProc.TokenAct, filas(0)("token"))
        Assert.Equal(VarYProc.SignAct, filas(0)("sign"))
        Dim anterior = VarYProc.TokenAct
        ' A past expiry (a VFP date literal) makes the next CompLogin log in again, adding row
        ' "00002" with a different token.
        VarYProc.ExeCom.CommandText = "UPDATE CMSLogin SET fecha_exp = {^2000-01-01}"
        VarYProc.ExeCom.ExecuteNonQuery()
        VarYProc.CompLogin()
        filas = Leer("SELECT codlog, token FROM CMSLogin ORDER BY codlog")
        Assert.Equal("00002", filas(1)("codlog"))
        Assert.Equal(VarYProc.TokenAct, filas(1)("token"))
        Assert.NotEqual(anterior, VarYProc.TokenAct)
    End Sub

    <Fact>
    Public Sub CompletaCeros_CompletaPuntoDeVentaYNumero()
        If Padre() Then Return
        Elegir(1)
        With My.MyProject.Forms.frmFEReproceso
            ' The padding happens when focus leaves the box: "1   -23" becomes "0001-00000023",
            ' with the point of sale padded to 4 digits and the number to 8.
            .mtbNroCompIni.Focus()
            .mtbNroCompIni.Text = "1   -23"
            .cmbTipoComp.Focus()
            Bombear()
            Assert.Equal("0001-00000023", .mtbNroCompIni.Text)
        End With
    End Sub

    <Fact>
    Public Sub Tramitar_FacturasAObtienenCae()
        If Padre() Then Return
        Tramitar("Factura", "A")
        Assert.Equal("Tramitar CAE|Tramitación exitosa, ver detalle para más información.", Assert.Single(Mensajes))
        Dim comp = Leer("SELECT nro_comp, cae, f_vtocae FROM comp_vta WHERE tipo_comp = 'Factura' AND letra = 'A' ORDER BY nro_comp")
        Dim det = Leer("SELECT nro_tram, nro_comp, resultado FROM tramcaedet ORDER BY nro_comp")
        ' Both A invoices get a 14-digit CAE expiring ten days from today, and each detail row
        ' holds batch "00001", the invoice number and result "A".
        Assert.Equal(2, det.Count)
        For i = 0 To 1
            Assert.Matches("^\d{14}$", comp(i)("cae"))
            Assert.Equal(Date.Today.AddDays(10), comp(i)("f_vtocae"))
            Assert.Equal({"00001", comp(i)("nro_comp"), "A"}, det(i).ItemArray)
        Next
        Assert.Equal({"00001", Date.Today, "Lote de prueba", "Sin error"}, Leer("SELECT nro_tram, fecha, desc, det_error FROM tramcae")(0).ItemArray)
        With My.MyProject.Forms.frmErrView
            Assert.True(.Visible)
            Assert.Equal(2, .grdTrm.Rows.Count)
            Assert.Equal(Color.Green, .grdTrm.Rows(0).Cells("Resultado").Style.ForeColor)
            ' The counts are read before Salir closes the view. The request form stays disabled
            ' while the view is open.
            Dim cuentas = {.lbA.Text, .lbR.Text}
            Assert.False(My.MyProject.Forms.frmFEAuthRequest.Enabled)
            .cmdSalir.PerformClick()
            Assert.True(My.MyProject.Forms.frmFEAuthRequest.Enabled)
            Assert.Equal({"2", "0"}, cuentas)
        End With
    End Sub

    <Fact>
    Public Sub Tramitar_RechazaLotesMezcladosYMiPymeSinCbu()
        ' An empty CBU, invoice 000002 moved to point of sale 0002 (dash and number kept) and
        ' invoice 000004 made a MiPyME invoice. Filtering with "" takes all invoices, so one
        ' warning lists all three problems and nothing is saved.
        If Padre("UPDATE parametr SET cbu = ''; UPDATE comp_vta SET nro_comp = '0002' || substr(nro_comp, 5) WHERE cod_vta = '000002'; UPDATE comp_vta SET tipo_comp = 'Factura de Crédito MiPyME' WHERE cod_vta = '000004';") Then Return
        Tramitar("", "")
        Dim aviso = Assert.Single(Mensajes)
        Assert.Contains(" - No es posible tramitar diferentes tipos de comprobantes en un mismo lote", aviso)
        Assert.Contains(" - No es posible tramitar comprobantes con diferentes puntos de venta en un mismo lote", aviso)
        Assert.Contains(" - Para tramitar comprobantes del tipo Factura de Crédito MiPyME es necesario completar el campo CBU", aviso)
        Assert.Empty(Leer("SELECT * FROM tramcae"))
        Assert.Empty(Leer("SELECT * FROM comp_vta WHERE TRIM(cae) <> ''"))
    End Sub

    <Fact>
    Public Sub Tramitar_FueraDeSecuenciaQuedaRechazado()
        ' Invoice 000003's number is raised by one, so it skips the next expected number. The
        ' service rejects it with code 10016, its CAE stays empty and the counts are 0 approved, 1
        ' rejected.
        If Padre("UPDATE comp_vta SET nro_comp = '0001-' || printf('%08d', substr(nro_comp, 6) + 1) WHERE cod_vta = '000003';") Then Return
        Tramitar("Factura", "B")
        Assert.Equal("Error al tramitar CAE|Uno o más comprobantes fueron rechazados, ver detalle para más información.", Assert.Single(Mensajes))
        Dim det = Leer("SELECT resultado, motivo FROM tramcaedet")(0)
        Assert.Equal("R", det("resultado"))
        Assert.StartsWith("Código10016 - Detalle: El numero o fecha del comprobante no se corresponde con el proximo a autorizar.", det("motivo"))
        Assert.Equal("", Leer("SELECT cae FROM comp_vta WHERE cod_vta = '000003'")(0)("cae"))
        Assert.Equal({"0", "1"}, {My.MyProject.Forms.frmErrView.lbA.Text, My.MyProject.Forms.frmErrView.lbR.Text})
    End Sub

    <Fact>
    Public Sub Tramitar_FiltraPeriodosDeDosAnios()
        ' Every period is set outside the range except for invoices 000001 and 000003. The filter
        ' range crosses a year end, and only those two rows are listed, letter A then B.
        If Padre("UPDATE comp_vta SET per_impu = '02-2026'; UPDATE comp_vta SET per_impu = '12-2025' WHERE cod_vta = '000001'; UPDATE comp_vta SET per_impu = '01-2026' WHERE cod_vta = '000003';") Then Return
        Elegir(0)
        With My.MyProject.Forms.frmFEAuthRequest
            .mtbPeriodoIni.Text = "12-2025"
            .mtbPeriodoFin.Text = "01-2026"
            .cmdFiltrar.PerformClick()
            Assert.Equal({"A", "B"}, .dsMain.Tables("Factura").Rows.Cast(Of DataRow).Select(Function(r) r("letra")))
        End With
    End Sub

    <Fact>
    Public Sub Retramitar_RecuperaElCaeBorrado()
        If Padre() Then Return
        Tramitar("Factura", "B")
        Volver()
        Dim antes = Leer("SELECT nro_comp, cae, f_vtocae FROM comp_vta WHERE cod_vta = '000003'")(0).ItemArray
        ' The CAE is cleared locally. Retramitar must fetch the same CAE and expiry back from the
        ' service.
        VarYProc.ExeCom.CommandText = "UPDATE comp_vta SET cae = '', f_vtocae = NULL WHERE cod_vta = '000003'"
        VarYProc.ExeCom.ExecuteNonQuery()
        Elegir(1)
        With My.MyProject.Forms.frmFEReproceso
            .cmbTipoComp.SelectedItem = "Factura"
            .cmbLetra.SelectedItem = "B"
            .mtbNroCompIni.Text = antes(0)
            .cmdRetramitar.PerformClick()
        End With
        Assert.Equal("Retramitante de CAE|El comprobante fue retramitado exitosamente.", Mensajes.Last())
        Assert.Equal(antes, Leer("SELECT nro_comp, cae, f_vtocae FROM comp_vta WHERE cod_vta = '000003'")(0).ItemArray)
    End Sub

    <Fact>
    Public Sub Retramitar_PideElTipoYAvisaSiNoEstaEnLaBase()
        If Padre() Then Return
        Elegir(1)
        With My.MyProject.Forms.frmFEReproceso
            .mtbNroCompIni.Text = "0001-99999999"
            ' The first click has no type and prompts for it. The second has a type, but that
            ' number is not in the database.
            .cmdRetramitar.PerformClick()
            .cmbTipoComp.SelectedItem = "Factura"
            .cmbLetra.SelectedItem = "A"
            .cmdRetramitar.PerformClick()
        End With
        Assert.Equal({"Retramitante de CAE|Ingrese tipo del comprobante a retramitar.", "Retramitante de CAE|El comprobante no se encuentra en la base de datos tal como fue ingresado."}, Mensajes)
    End Sub

    <Fact>
    Public Sub UltimoNumero_MuestraElUltimoAutorizado()
        If Padre() Then Return
        Tramitar("Factura", "A")
        Volver()
        Elegir(2)
        With My.MyProject.Forms.frmFELastComp
            .cmbTipoComp.SelectedItem = "Factura"
            .cmbLetra.SelectedItem = "A"
            .mtbPtoVta.Text = "0001"
            .cmdConsultar.PerformClick()
            ' After Factura A is authorized, the last number equals invoice 000002's number.
            Assert.Equal(Leer("SELECT nro_comp FROM comp_vta WHERE cod_vta = '000002'")(0)(0), .txtUltNro.Text)
        End With
    End Sub

    <Fact>
    Public Sub PuntosDeVenta_ListaActivosYBloqueados()
        If Padre() Then Return
        Elegir(3)
        ' Refresh lists three points of sale: two active, and the third blocked with its closing
        ' date in the text.
        My.MyProject.Forms.frmFEVerificaPtoVta.cmdRefresh.PerformClick()
        Dim items = My.MyProject.Forms.frmFEVerificaPtoVta.lvPtosVta.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
        Assert.Equal(3, items.Count)
        Assert.Equal({"0001 - Activo", "0002 - Activo"}, items.Take(2))
        Assert.StartsWith("0003 - Bloqueado - Fecha de Baja: ", items(2))
        Assert.Contains("20240630", items(2))
    End Sub
End Class
