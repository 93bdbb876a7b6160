''' <summary>
''' Lets the user filter pending sales vouchers and request authorization codes for them as one
''' batch through WSFE_AFIPv2. A voucher is pending when it is a Factura, N. Débito or N. Crédito
''' (plain or MiPyME) with letter A or B and an empty cae. The filter handlers rebuild the shared
''' fCondicion string, and both the grid query and the batch query in cmdObtenerCAE_Click append it,
''' so the batch sent is exactly the filtered list. cmdObtenerCAE_Click checks that all rows share
''' type, letter and point of sale, builds one FECAEDetRequest per row and sends them. It then
''' records a TramCae header and one TramCaeDet row per voucher, writes approved codes back to
''' comp_vta and shows the result. Data moves through dsMain tables loaded by VarYProc.ActTable, and
''' closing the form shows frmEligeOpc again.
''' </summary>
Public Class frmFEAuthRequest
    ''' <summary>
    ''' Extra WHERE condition shared by the grid refresh and the batch request; ".T." adds no
    ''' filter, otherwise it starts with "1 = 1" followed by " AND ..." clauses, one per active
    ''' filter.
    ''' </summary>
    Private fCondicion As String

    Private Sub frmFEAuthRequest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'antes de cerrar el form, inicia el frmelegeopc
        frmEligeOpc.Show()
    End Sub

    ''' <summary>
    ''' Loads the parameter and tramite tables into dsMain, then the pending voucher list and the
    ''' four lookup lists behind the filter combos, and finally sets fCondicion to ".T." so a batch
    ''' sent before any filtering covers the whole list.
    ''' </summary>
    Private Sub frmFEAuthRequest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim wSql As String

        '\\ Parámetros
        wSql = "SELECT parametr.* FROM parametr"
        VarYProc.ActTable(dsMain, "parametr", wSql, True, False)

        '\\ Controla que venga cargado en la consulta sino lo trae de la base
        wSql = "SELECT tramcae.* FROM tramcae"
        VarYProc.ActTable(dsMain, "TramCae", wSql, True, False)


        '\\ Controla que venga cargado en la consulta sino lo trae de la base
        wSql = "SELECT tramcaedet.* FROM tramcaedet"
        VarYProc.ActTable(dsMain, "TramCaeDet", wSql, True, False)


        '\\ Controla que venga cargado en la consulta sino lo trae de la base
        wSql = "SELECT tramcaeerr.* FROM tramcaeerr"
        VarYProc.ActTable(dsMain, "TramCaeErr", wSql, True, False)

        '\\ Carga la factura
        wSql = "SELECT TRIM(cliente.raz_social) as raz_social, comp_vta.tipo_comp, comp_vta.letra, comp_vta.nro_comp, comp_vta.fecha, comp_vta.totalfac, comp_vta.grabado, comp_vta.nograbado, comp_vta.exento, comp_vta.imp_liq FROM comp_vta LEFT JOIN cliente ON comp_vta.codcli = cliente.codcli WHERE (comp_vta.tipo_comp = 'Factura' OR comp_vta.tipo_comp = 'Factura de Crédito MiPyME' OR comp_vta.tipo_comp = 'N. Débito' OR comp_vta.tipo_comp = 'N. Débito MiPyME' OR comp_vta.tipo_comp = 'N. Crédito' OR comp_vta.tipo_comp = 'N. Crédito MiPyME') AND (comp_vta.letra = 'A' OR comp_vta.letra = 'B') AND TRIM(comp_vta.cae) = '' ORDER BY comp_vta.tipo_comp, comp_vta.letra, comp_vta.nro_comp"
        ' Same base condition as in cmdFiltrar_Click, cmdBlanquea_Click and cmdObtenerCAE_Click,
        ' here without fCondicion; an empty trimmed cae marks a voucher as pending, so vouchers
        ' drop out of this list once a code is written back.
        VarYProc.ActTable(dsMain, "Factura", wSql, False, False)
        grdFactura.DataSource = dtFactura
        'Carga controles y acutaliza dW, asigna el literal
        lblCant.Text = "(" + dsMain.Tables("Factura").Rows.Count.ToString().Trim + ") comprobantes a tramitar"

        wSql = "SELECT cliente.codcli, TRIM(cliente.raz_social) AS raz_social FROM cliente ORDER BY cliente.raz_social"
        VarYProc.ActTable(dsMain, "Cliente", wSql, False, True)
        cmbCliente.DataSource = dtCliente
        cmbCliente.ValueMember = "codcli"
        cmbCliente.DisplayMember = "raz_social"

        ' The value is codcli and codsuc concatenated, which is what cmdFiltrar_Click compares
        ' against comp_vta.codcli + comp_vta.codsuc.
        wSql = "SELECT sucursal.codcli + sucursal.codsuc as codsuc, sucursal.descrip FROM sucursal ORDER BY sucursal.descrip"
        VarYProc.ActTable(dsMain, "Sucursal", wSql, False, True)
        cmbSucursal.DataSource = dtSucursal
        cmbSucursal.ValueMember = "codsuc"
        cmbSucursal.DisplayMember = "descrip"

        wSql = "SELECT vendedor.codven, TRIM(vendedor.apellido) + ', ' + TRIM(vendedor.nombres) as nombre FROM vendedor ORDER BY vendedor.apellido, vendedor.nombres"
        VarYProc.ActTable(dsMain, "Vendedor", wSql, False, True)
        cmbVendedor.DataSource = dtVendedor
        cmbVendedor.ValueMember = "codven"
        cmbVendedor.DisplayMember = "nombre"

        wSql = "SELECT facturad.codfact, facturad.descrip FROM facturad ORDER BY facturad.descrip"
        VarYProc.ActTable(dsMain, "Facturad", wSql, False, True)
        cmbFacturador.DataSource = dtFacturad
        cmbFacturador.ValueMember = "codfact"
        cmbFacturador.DisplayMember = "descrip"

        'inicializa
        fCondicion = ".T."
    End Sub

    ''' <summary>
    ''' Typing minus pads the typed part through CompletaCeros with widths 4 and 8 and puts the
    ''' caret at position 5, right after "PPPP-", the point of sale plus separator that Substring(0,
    ''' 4) and Substring(5, 8) later read from nro_comp.
    ''' </summary>
    Private Sub mtbNroCompIni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbNroCompIni.KeyDown
        If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
            mtbNroCompIni.Text = VarYProc.CompletaCeros(mtbNroCompIni.Text, 4, 8)
            mtbNroCompIni.SelectionStart = 5
        End If
    End Sub

    ''' <summary>
    ''' A field holding only the separator (the empty mask trimmed to "-") is cleared so
    ''' cmdFiltrar_Click treats it as blank; any other text is normalized with CompletaCeros.
    ''' </summary>
    Private Sub mtbNroCompIni_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtbNroCompIni.LostFocus
        mtbNroCompIni.Text = IIf(mtbNroCompIni.Text.Trim() <> "-", VarYProc.CompletaCeros(mtbNroCompIni.Text, 4, 8), "")
    End Sub

    ''' <summary>
    ''' Same handling as the start field, so both ends of the range have the same width and compare
    ''' correctly as strings.
    ''' </summary>
    Private Sub mtbNroCompFin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbNroCompFin.KeyDown
        If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
            mtbNroCompFin.Text = VarYProc.CompletaCeros(mtbNroCompFin.Text, 4, 8)
            mtbNroCompFin.SelectionStart = 5
        End If
    End Sub

    Private Sub mtbNroCompFin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtbNroCompFin.LostFocus
        mtbNroCompFin.Text = IIf(mtbNroCompFin.Text.Trim() <> "-", VarYProc.CompletaCeros(mtbNroCompFin.Text, 4, 8), "")
    End Sub

    ''' <summary>
    ''' Period fields use widths 2 and 4 and put the caret at 3, after "MM-", matching the
    ''' month-year layout that cmdFiltrar_Click splits with Mid.
    ''' </summary>
    Private Sub mtbPeriodoIni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbPeriodoIni.KeyDown
        If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
            mtbPeriodoIni.Text = VarYProc.CompletaCeros(mtbPeriodoIni.Text, 2, 4)
            mtbPeriodoIni.SelectionStart = 3
        End If
    End Sub

    ''' <summary>
    ''' Clears a period field that holds only the separator; otherwise pads it as the KeyDown
    ''' handler does.
    ''' </summary>
    Private Sub mtbPeriodoIni_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtbPeriodoIni.LostFocus
        mtbPeriodoIni.Text = IIf(mtbPeriodoIni.Text.Trim() <> "-", VarYProc.CompletaCeros(mtbPeriodoIni.Text, 2, 4), "")
    End Sub

    Private Sub mtbPeriodoFin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbPeriodoFin.KeyDown
        If e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
            mtbPeriodoFin.Text = VarYProc.CompletaCeros(mtbPeriodoFin.Text, 2, 4)
            mtbPeriodoFin.SelectionStart = 3
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the start period, so both ends produce the same YYYYMM form in the filter.
    ''' </summary>
    Private Sub mtbPeriodoFin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtbPeriodoFin.LostFocus
        mtbPeriodoFin.Text = IIf(mtbPeriodoFin.Text.Trim() <> "-", VarYProc.CompletaCeros(mtbPeriodoFin.Text, 2, 4), "")
    End Sub

    ''' <summary>
    ''' Rebuilds fCondicion from every filter control, reloads the Factura table with it and updates
    ''' the count label; cmdObtenerCAE_Click reuses this fCondicion, so filter changes reach the
    ''' batch only after this button is pressed.
    ''' </summary>
    Private Sub cmdFiltrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFiltrar.Click
        Dim wSql As String

        '\\Aqui ARMA LA SQL

        '\\ cliente
        fCondicion = "1 = 1"

        ' Index 0 of each combo is treated as "any", so only a later selection adds a clause;
        ' SelectedValue comes from the ValueMember set in the Load handler.
        fCondicion += IIf(cmbCliente.SelectedIndex > 0, " AND TRIM(comp_vta.codcli) = TRIM('" + cmbCliente.SelectedValue + "')", "")

        '\\ sucursal
        fCondicion += IIf(cmbSucursal.SelectedIndex > 0, " AND TRIM(comp_vta.codcli + comp_vta.codsuc) = TRIM('" + cmbSucursal.SelectedValue + "')", "")

        '\\ vendedor
        fCondicion += IIf(cmbVendedor.SelectedIndex > 0, " AND TRIM(comp_vta.codven) = TRIM('" + cmbVendedor.SelectedValue + "')", "")

        '\\ Facturador
        fCondicion += IIf(cmbFacturador.SelectedIndex > 0, " AND TRIM(cliente.codfact) = TRIM('" + cmbFacturador.SelectedValue + "')", "")

        '\\ cobrada
        fCondicion += IIf(Not rbTodo.Checked, " AND comp_vta.cobrada = " + IIf(rbCob.Checked, ".T.", ".F."), "")

        '\\ letra
        fCondicion += IIf(cmbLetra.Text <> "", " AND comp_vta.letra = '" + cmbLetra.SelectedItem + "'", "")

        '\\ tipo_comp
        fCondicion += IIf(cmbTipoComp.Text <> "", " AND TRIM(comp_vta.tipo_comp) = TRIM('" + cmbTipoComp.SelectedItem + "')", "")

        '\\ Fecha
        If mtbFecIni.Text.Replace("/", "").Trim <> "" Then
            ' Dates are compared as yyyyMMdd text because DTOS yields that form, so string order
            ' matches chronological order; Convert.ToDateTime reads the masked text with the
            ' current culture.
            fCondicion += " AND DTOS(comp_vta.fecha) >= '" + Convert.ToDateTime(mtbFecIni.Text).ToString("yyyyMMdd") + "'"
        End If
        If mtbFecFin.Text.Replace("/", "").Trim <> "" Then
            fCondicion += " AND DTOS(comp_vta.fecha) <= '" + Convert.ToDateTime(mtbFecFin.Text).ToString("yyyyMMdd") + "'"
        End If

        '\\ nro_comp
        fCondicion += IIf(mtbNroCompIni.Text.Replace("-", "").Trim() <> "", " AND comp_vta.nro_comp >= '" + mtbNroCompIni.Text + "'", "")
        ' nro_comp is compared as text, which orders correctly only because both sides are
        ' zero-padded to the same PPPP-NNNNNNNN width by the KeyDown and LostFocus handlers.
        fCondicion += IIf(mtbNroCompFin.Text.Replace("-", "").Trim() <> "", " AND comp_vta.nro_comp <= '" + mtbNroCompFin.Text + "'", "")

        '\\ periodo
        fCondicion += IIf(mtbPeriodoIni.Text.Replace("-", "").Trim() <> "", " AND SUBSTR(comp_vta.per_impu, 4, 4) + SUBSTR(comp_vta.per_impu, 1, 2) >= '" + Mid(mtbPeriodoIni.Text, 4) + Mid(mtbPeriodoIni.Text, 1, 2) + "'", "")
        ' per_impu is stored as MM-YYYY, so SUBSTR(4,4) plus SUBSTR(1,2) yields YYYYMM, and Mid
        ' builds the same form from the field text; a field "MM-YYYY" becomes "YYYYMM", which
        ' makes the string comparison chronological.
        fCondicion += IIf(mtbPeriodoFin.Text.Replace("-", "").Trim() <> "", " AND SUBSTR(comp_vta.per_impu, 4, 4) + SUBSTR(comp_vta.per_impu, 1, 2) <= '" + Mid(mtbPeriodoFin.Text, 4) + Mid(mtbPeriodoFin.Text, 1, 2) + "'", "")


        'Trae los datos
        '\\ Carga la factura
        wSql = "SELECT TRIM(cliente.raz_social) as raz_social, comp_vta.tipo_comp, comp_vta.letra, comp_vta.nro_comp, comp_vta.fecha, comp_vta.totalfac, comp_vta.grabado, comp_vta.nograbado, comp_vta.exento, comp_vta.imp_liq FROM comp_vta LEFT JOIN cliente ON comp_vta.codcli = cliente.codcli WHERE ((comp_vta.tipo_comp = 'Factura' OR comp_vta.tipo_comp = 'Factura de Crédito MiPyME' OR comp_vta.tipo_comp = 'N. Débito' OR comp_vta.tipo_comp = 'N. Débito MiPyME' OR comp_vta.tipo_comp = 'N. Crédito' OR comp_vta.tipo_comp = 'N. Crédito MiPyME') AND (comp_vta.letra = 'A' OR comp_vta.letra = 'B') AND TRIM(comp_vta.cae) = '') AND (" + fCondicion + ") ORDER BY comp_vta.tipo_comp, comp_vta.letra, comp_vta.nro_comp"
        ' The fixed part is wrapped in its own parentheses before AND (fCondicion), so the OR list
        ' of types cannot absorb the appended clauses.
        VarYProc.ActTable(dsMain, "Factura", wSql, True, False)

        '\\ Actualiza dW

        'Carga controles y acutaliza dW, asigna el literal
        lblCant.Text = "(" + dsMain.Tables("Factura").Rows.Count.ToString().Trim + ") comprobantes a tramitar"
    End Sub

    ''' <summary>
    ''' Narrows the branch list to the chosen client, or shows every branch when index 0 is
    ''' selected, and resets the branch combo to its first entry so a branch of another client
    ''' cannot stay selected.
    ''' </summary>
    Private Sub cmbCliente_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCliente.LostFocus
        Dim wSql As String

        'Trae los datos
        If cmbCliente.SelectedIndex = 0 Then
            wSql = "SELECT sucursal.codcli + sucursal.codsuc as codsuc, sucursal.descrip FROM sucursal ORDER BY sucursal.descrip"
        Else
            wSql = "SELECT sucursal.codcli + sucursal.codsuc as codsuc, sucursal.descrip FROM sucursal WHERE TRIM(sucursal.codcli) = TRIM('" + cmbCliente.SelectedValue + "') ORDER BY sucursal.descrip"
        End If
        VarYProc.ActTable(dsMain, "Sucursal", wSql, True, True)
        cmbSucursal.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Resets every filter to its neutral value, sets fCondicion back to ".T." and reloads the
    ''' unfiltered pending list; cmdObtenerCAE_Click also calls it after a batch, so the grid drops
    ''' vouchers that received a code.
    ''' </summary>
    Private Sub cmdBlanquea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlanquea.Click
        Dim wSql As String

        cmbCliente.SelectedIndex = 0
        cmbSucursal.SelectedIndex = 0
        cmbVendedor.SelectedIndex = 0
        cmbFacturador.SelectedIndex = 0
        cmbLetra.SelectedIndex = 0
        cmbTipoComp.SelectedIndex = 0
        rbTodo.Checked = True
        mtbFecIni.Text = ""
        mtbFecFin.Text = ""
        mtbNroCompIni.Text = ""
        mtbNroCompFin.Text = ""
        mtbPeriodoIni.Text = ""
        mtbPeriodoFin.Text = ""

        'Actualiza la condición
        fCondicion = ".T."

        'Trae los datos
        '\\ Carga la factura
        wSql = "SELECT TRIM(cliente.raz_social) as raz_social, comp_vta.tipo_comp, comp_vta.letra, comp_vta.nro_comp, comp_vta.fecha, comp_vta.totalfac, comp_vta.grabado, comp_vta.nograbado, comp_vta.exento, comp_vta.imp_liq FROM comp_vta LEFT JOIN cliente ON comp_vta.codcli = cliente.codcli WHERE (comp_vta.tipo_comp = 'Factura' OR comp_vta.tipo_comp = 'Factura de Crédito MiPyME' OR comp_vta.tipo_comp = 'N. Débito' OR comp_vta.tipo_comp = 'N. Débito MiPyME' OR comp_vta.tipo_comp = 'N. Crédito' OR comp_vta.tipo_comp = 'N. Crédito MiPyME') AND (comp_vta.letra = 'A' OR comp_vta.letra = 'B') AND TRIM(comp_vta.cae) = '' ORDER BY comp_vta.tipo_comp, comp_vta.letra, comp_vta.nro_comp"
        ' Same query as in the Load handler, without fCondicion, because the base condition alone
        ' is the unfiltered list.
        VarYProc.ActTable(dsMain, "Factura", wSql, True, False)

        'Carga controles y acutaliza dW, asigna el literal
        lblCant.Text = "(" + dsMain.Tables("Factura").Rows.Count.ToString().Trim + ") comprobantes a tramitar"
    End Sub

    ''' <summary>
    ''' Both date buttons fill their field from the PopupCal dialog in the dd/MM/yyyy format that
    ''' cmdFiltrar_Click later reads.
    ''' </summary>
    Private Sub cmdCalFecIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalFecIni.Click
        mtbFecIni.Text = VarYProc.PopupCal(3, 1, "dd/MM/yyyy")
    End Sub

    Private Sub cmdCalFecFin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalFecFin.Click
        mtbFecFin.Text = VarYProc.PopupCal(3, 1, "dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' The steps run in this order: check prerequisites, load the rows with fCondicion, check they
    ''' are uniform, build the detail requests, send, number the tramite, record the result and
    ''' refresh the views.
    ''' </summary>
    Private Sub cmdObtenerCAE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObtenerCAE.Click
        Dim strVer As String = VarYProc.verificar()

        ' A failed check locks the filter group and this button, as the Shown handler does, so no
        ' batch can be sent while the form stays open.
        If strVer <> String.Empty Then
            gbFiltro.Enabled = False
            cmdObtenerCAE.Enabled = False
            MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " + vbLf + vbCr + vbCr + strVer, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Nothing is sent when the filtered grid is empty.
        If dtFactura.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim res As Object
        Dim SQL As String
        Dim SQLF As String
        Dim ResFV2 As WSFEv2.FECAEResponse

        Dim FEReqv2 As WSFEv2.FECAERequest
        Dim FEDetReq As IList(Of WSFEv2.FECAEDetRequest) = New List(Of WSFEv2.FECAEDetRequest)
        Dim W_FE As WSFE_AFIPv2 = New WSFE_AFIPv2()
        Dim FEResCmp As WSFEv2.FECompUltimoAutorizadoResponse
        Dim WErr As WsError = New WsError()
        Dim WResDet As WSFEv2.FECAEDetResponse
        Dim WDtsDet() As DataRow
        Dim WDtsTr() As DataRow
        Dim WRows As DataRowCollection
        Dim I As Integer
        Dim II As Integer
        Dim WI As Integer
        Dim WJ As Integer
        Dim sAnioPerImp As String = ""
        Dim sMesPerImp As String = ""
        Dim Ws_TipoComp As String = ""
        Dim Ws_IdxError As String = ""
        Dim Ws_Letra As String = ""
        Dim Ws_NumComp As Integer = 0
        Dim Ws_CodTipoComp As Integer = 0
        Dim Tr_Tipocomp As String = ""
        Dim Tr_Nrocomp As String = ""
        Dim Tr_DetComp As String = ""

        Dim WsParam As String = ""

        WJ = 0
        WI = 0

        ' Called before the request is built; the token and sign passed to FE_CAESolicitar are
        ' read from VarYProc afterwards.
        VarYProc.CompLogin()

        SQL = "SELECT comp_vta.*, TRIM(cliente.raz_social) AS raz_social, cliente.iva, cliente.iibb_alic, cliente.cuit, cliente.cuit_ext, sucursal.cuit AS cuitsuc FROM comp_vta LEFT JOIN cliente ON comp_vta.codcli = cliente.codcli LEFT JOIN sucursal ON comp_vta.codcli = sucursal.codcli AND comp_vta.codsuc = sucursal.codsuc WHERE ((comp_vta.tipo_comp = 'Factura' OR comp_vta.tipo_comp = 'Factura de Crédito MiPyME' OR comp_vta.tipo_comp = 'N. Débito' OR comp_vta.tipo_comp = 'N. Débito MiPyME' OR comp_vta.tipo_comp = 'N. Crédito' OR comp_vta.tipo_comp = 'N. Crédito MiPyME') AND (comp_vta.letra = 'A' OR comp_vta.letra = 'B') AND TRIM(comp_vta.cae) = '') AND (" + fCondicion + ") ORDER BY comp_vta.tipo_comp, comp_vta.letra, comp_vta.nro_comp"
        ' Reloads the batch rows as comp_vta.* plus client and branch tax data, with the same
        ' conditions and order as the grid, so the request covers exactly the listed vouchers.
        VarYProc.ActTable(dsMain, "fact_tram", SQL, True, False)

        SQLF = "SELECT comp_vta.cod_vta, comp_vta.tipo_comp, comp_vta.fecha, comp_vta.nro_comp, comp_vta.letra FROM comp_vta WHERE cod_vta IN ( SELECT comp_vta.fc_cod_vta FROM comp_vta LEFT JOIN cliente ON comp_vta.codcli = cliente.codcli LEFT JOIN sucursal ON comp_vta.codcli = sucursal.codcli AND comp_vta.codsuc = sucursal.codsuc WHERE ((comp_vta.tipo_comp = 'Factura' OR comp_vta.tipo_comp = 'Factura de Crédito MiPyME' OR comp_vta.tipo_comp = 'N. Débito' OR comp_vta.tipo_comp = 'N. Débito MiPyME' OR comp_vta.tipo_comp = 'N. Crédito' OR comp_vta.tipo_comp = 'N. Crédito MiPyME') AND (comp_vta.letra = 'A' OR comp_vta.letra = 'B') AND TRIM(comp_vta.cae) = '') AND (" + fCondicion + ") AND TRIM(fc_cod_vta) !='')"
        ' Loads the vouchers that the batch rows point to through fc_cod_vta; the MiPyME note
        ' branch below looks them up by cod_vta to fill CbtesAsoc.
        VarYProc.ActTable(dsMain, "fact_asoc", SQLF, True, False)

        SQL = "SELECT alicuotas_iva.cod_vta,alicuotas_iva.tasa_iva,SUM(alicuotas_iva.neto) as neto,SUM(alicuotas_iva.total_iva) as total_iva FROM alicuotas_iva GROUP BY alicuotas_iva.cod_vta,alicuotas_iva.tasa_iva"
        ' IVA rows are summed per voucher and rate, so each rate appears once in the AlicIva array
        ' built for a voucher.
        VarYProc.ActTable(dsMain, "alic_iva", SQL, True, False)

        '\\ Si "Factura" todo bien
        '\\ Si "N. Crédito" tiene que ser del "mismo" punto de venta y tipo comprobante

        WRows = dsMain.Tables("fact_tram").Rows
        Dim wTipocompActual As String = String.Empty
        Dim wLetraActual As String = String.Empty
        Dim wNroPvta As String = String.Empty
        Dim wDescripAux As String = String.Empty

        ' Rows arrive ordered by type, letter and number, and each row is compared with the
        ' previous one. Any change of type plus letter, or of the first four characters of
        ' nro_comp, adds a message, and the Contains checks keep each message from being added
        ' twice. This is what allows a single code type and point of sale to be sent for the whole
        ' batch.
        For Each WFila As DataRow In WRows
            If wTipocompActual <> String.Empty Then
                If (CStr(WFila("tipo_comp")).Trim() + CStr(WFila("letra")).Trim()) <> wTipocompActual And Not wDescripAux.Contains(" - No es posible tramitar diferentes tipos de comprobantes en un mismo lote") Then
                    wDescripAux += " - No es posible tramitar diferentes tipos de comprobantes en un mismo lote" + vbLf + vbCr
                End If

                If (CStr(WFila("nro_comp")).Trim().Substring(0, 4)) <> wNroPvta And Not wDescripAux.Contains(" - No es posible tramitar comprobantes con diferentes puntos de venta en un mismo lote") Then
                    wDescripAux += " - No es posible tramitar comprobantes con diferentes puntos de venta en un mismo lote" + vbLf + vbCr
                End If
            End If

            ' A MiPyME invoice needs Rfc_cbu because that value is sent below as optional item
            ' 2101.
            If CStr(WFila("tipo_comp")).Trim() = "Factura de Crédito MiPyME" And VarYProc.Rfc_cbu = String.Empty And Not wDescripAux.Contains(" - Para tramitar comprobantes del tipo Factura de Crédito MiPyME es necesario completar el campo CBU presente en la solapa Datos Impositivos, agrupamiento Régimen de Factura de crédito MiPyME, parámetros") Then
                wDescripAux += " - Para tramitar comprobantes del tipo Factura de Crédito MiPyME es necesario completar el campo CBU presente en la solapa Datos Impositivos, agrupamiento Régimen de Factura de crédito MiPyME, parámetros" + vbLf + vbCr
            End If

            wTipocompActual = CStr(WFila("tipo_comp")).Trim() + CStr(WFila("letra")).Trim()
            wNroPvta = CStr(WFila("nro_comp")).Trim().Substring(0, 4)
        Next

        ' All problems found are shown together and nothing is sent.
        If wDescripAux <> String.Empty Then
            MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " + vbLf + vbCr + vbCr + wDescripAux, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Builds one detail request per batch row. Ws_CodTipoComp, Ws_NumComp, Tr_Tipocomp and
        ' Tr_DetComp are overwritten on each pass, and their last values are used for the whole
        ' batch; the check above makes them identical for every row.
        For I = 0 To WRows.Count - 1
            Dim FeDetReqRow As WSFEv2.FECAEDetRequest = New WSFEv2.FECAEDetRequest()
            Ws_TipoComp = UCase(WRows(I)("tipo_comp").ToString().Trim())

            ' Maps type and letter to the code sent to the service; for example, Factura with
            ' letter B gives 6 and N. Crédito MiPyME with letter A gives 203. A letter other than
            ' A or B would keep the previous code, but the queries return only those two letters.
            If Ws_TipoComp = UCase("Factura") Then
                Tr_Tipocomp = "Factura"
                Select Case WRows(I)("letra").Trim
                    Case "A"
                        Ws_CodTipoComp = 1
                    Case "B"
                        Ws_CodTipoComp = 6
                End Select
            ElseIf Ws_TipoComp = UCase("N. Crédito") Then
                Tr_Tipocomp = "N. Crédito"
                Select Case CStr(WRows(I)("letra")).Trim()
                    Case "A"
                        Ws_CodTipoComp = 3
                    Case "B"
                        Ws_CodTipoComp = 8
                End Select
            ElseIf Ws_TipoComp = UCase("N. Débito") Then
                Tr_Tipocomp = "N. Débito"
                Select Case CStr(WRows(I)("letra")).Trim()
                    Case "A"
                        Ws_CodTipoComp = 2
                    Case "B"
                        Ws_CodTipoComp = 7
                End Select
            ElseIf Ws_TipoComp = UCase("Factura de Crédito MiPyME") Then
                Tr_Tipocomp = "Factura de Crédito MiPyME"
                Select Case WRows(I)("letra").Trim
                    Case "A"
                        Ws_CodTipoComp = 201
                    Case "B"
                        Ws_CodTipoComp = 206
                End Select
            ElseIf Ws_TipoComp = UCase("N. Crédito MiPyME") Then
                Tr_Tipocomp = "N. Crédito MiPyME"
                Select Case CStr(WRows(I)("letra")).Trim()
                    Case "A"
                        Ws_CodTipoComp = 203
                    Case "B"
                        Ws_CodTipoComp = 208
                End Select
            ElseIf Ws_TipoComp = UCase("N. Débito MiPyME") Then
                Tr_Tipocomp = "N. Débito MiPyME"
                Select Case CStr(WRows(I)("letra")).Trim()
                    Case "A"
                        Ws_CodTipoComp = 202
                    Case "B"
                        Ws_CodTipoComp = 207
                End Select
            End If

            Tr_DetComp = CStr(WRows(I)("letra")).Trim()
            ' Ws_NumComp holds the first four characters of nro_comp, the point of sale; the
            ' voucher's own number comes from Substring(5, 8) below.
            Ws_NumComp = Convert.ToInt32(CStr(WRows(I)("nro_comp")).Substring(0, 4))

            'Concepto
            FeDetReqRow.Concepto = VarYProc.Ws_ConcComp

            ' A client whose iva is CF gets 96 when totalfac is 1000 or more and 99 below that;
            ' every other client gets 80. For example, a CF client with totalfac 1500 gives 96.
            FeDetReqRow.DocTipo = CInt(IIf(WRows(I)("iva").ToString.Trim = "CF", IIf(WRows(I)("totalfac") >= 1000, 96, 99), 80))
            'cuit documento del cliente
            Dim CuitClie As String = WRows(I)("cuit_ext").Replace("-", "").Replace("/", "").Trim()
            Dim CuitClieCuit As String = WRows(I)("cuit").Trim().Replace("-", "").Replace("/", "").Trim()
            'cuit documento del usuario
            If CStr(WRows(I)("codsuc")).Trim() = "" Then
                ' With no branch, a CF client sends cuit_ext as a number only when DocTipo is 96
                ' and 0 otherwise; other clients send cuit. An empty string equals Nothing in
                ' Visual Basic, so a blank number becomes 0, and Val also returns 0 for text
                ' without leading digits.
                FeDetReqRow.DocNro = CLng(IIf(WRows(I)("iva").ToString.Trim = "CF", IIf(FeDetReqRow.DocTipo = 96, IIf(CuitClie = Nothing, 0, Val(CuitClie)), 0), IIf(CuitClieCuit = Nothing, 0, Val(CuitClieCuit))))
            Else
                Dim CuitSuc As String = CStr(WRows(I)("cuitsuc")).Replace("-", "").Replace("/", "").Trim()

                ' With a branch, the branch cuit is sent, except that a CF client with an empty
                ' branch cuit sends 0.
                FeDetReqRow.DocNro = CLng(IIf(WRows(I)("iva").ToString.Trim = "CF" And CuitSuc = Nothing, 0, Val(CuitSuc)))
            End If
            'punto de venta y nro de comprobante
            FeDetReqRow.CbteDesde = Convert.ToInt32(CStr(WRows(I)("nro_comp")).Substring(5, 8))
            FeDetReqRow.CbteHasta = Convert.ToInt32(CStr(WRows(I)("nro_comp")).Substring(5, 8))

            'fecha comprobante
            Dim e_date As DateTime = WRows(I)("fecha")
            FeDetReqRow.CbteFch = e_date.ToString("yyyyMMdd")
            'Importe Total
            FeDetReqRow.ImpTotal = WRows(I)("totalfac")
            'Importe total de conceptos que no integran el precio neto gravado
            FeDetReqRow.ImpTotConc = WRows(I)("nograbado") - WRows(I)("iibb") - WRows(I)("perc_iva") - WRows(I)("oimp") - WRows(I)("spro")
            'Importe neto gravado
            FeDetReqRow.ImpNeto = WRows(I)("grabado")
            'Importe exento
            FeDetReqRow.ImpOpEx = WRows(I)("exento")
            'Importe IVA
            FeDetReqRow.ImpIVA = WRows(I)("imp_liq")
            'Importe total de tributos
            FeDetReqRow.ImpTrib = WRows(I)("iibb") + WRows(I)("perc_iva") + WRows(I)("oimp") + WRows(I)("spro")

            'Fecha periodo
            If CStr(WRows(I)("per_impu")).Trim.Length = 7 Then
                sAnioPerImp = CStr(WRows(I)("per_impu")).Substring(3, 4)
                sMesPerImp = CStr(WRows(I)("per_impu")).Substring(0, 2)
            Else
                sAnioPerImp = CDate(WRows(I)("fecha")).Year.ToString().Trim()
                sMesPerImp = CDate(WRows(I)("fecha")).Month.ToString().Trim().PadLeft(2, "0")
            End If

            'Fecha periodo
            If VarYProc.Ws_ConcComp = 2 Or VarYProc.Ws_ConcComp = 3 Then
                FeDetReqRow.FchServDesde = sAnioPerImp + sMesPerImp + "01"

                Dim WFchServHasta As Date

                If Val(sMesPerImp) = 12 Then
                    WFchServHasta = New Date(Val(sAnioPerImp) + 1, 1, 1).AddDays(-1)
                Else
                    WFchServHasta = New Date(Val(sAnioPerImp), Val(sMesPerImp) + 1, 1).AddDays(-1)
                End If

                FeDetReqRow.FchServHasta = WFchServHasta.ToString("yyyyMMdd")
                FeDetReqRow.FchVtoPago = CDate(WRows(I)("f_vto")).ToString("yyyyMMdd")
            End If

            ' An empty codmon is sent as PES with rate 1, and PES also gets rate 1; any other
            ' currency uses the stored cotizacion.
            FeDetReqRow.MonId = IIf(WRows(I)("codmon").ToString.Trim = String.Empty, "PES", WRows(I)("codmon").ToString.Trim)
            FeDetReqRow.MonCotiz = IIf(WRows(I)("codmon").ToString.Trim = "PES" Or WRows(I)("codmon").ToString.Trim = String.Empty, 1, WRows(I)("cotizacion"))

            'Opcionales para Facturas de Creédito MiPyME
            If CStr(WRows(I)("tipo_comp")).Trim() = "Factura de Crédito MiPyME" Then
                Dim optionals(0) As WSFEv2.Opcional

                optionals(0) = New WSFEv2.Opcional
                optionals(0).Id = "2101"
                optionals(0).Valor = VarYProc.Rfc_cbu

                FeDetReqRow.Opcionales = optionals
            End If

            'Comprobantes Asociados para Notas de crédito o debito MiPyME
            If CStr(WRows(I)("tipo_comp")).Trim() = "N. Crédito MiPyME" Or CStr(WRows(I)("tipo_comp")).Trim() = "N. Débito MiPyME" Then
                Dim Opcionales(0) As WSFEv2.Opcional

                Opcionales(0) = New WSFEv2.Opcional
                Opcionales(0).Id = "22"
                Opcionales(0).Valor = CStr(WRows(I)("fc_anula")).Trim()

                FeDetReqRow.Opcionales = Opcionales

                WDtsTr = dsMain.Tables("fact_asoc").Select(" cod_vta = '" + WRows(I)("fc_cod_vta") + "'")

                II = 0
                Dim arrayCbteAsoc(WDtsTr.Length - 1) As WSFEv2.CbteAsoc

                For II = 0 To WDtsTr.Length - 1
                    arrayCbteAsoc(II) = New WSFEv2.CbteAsoc()
                    arrayCbteAsoc(II).Cuit = VarYProc.CUITEmp
                    arrayCbteAsoc(II).CbteFch = CDate(WDtsTr(II)("fecha")).ToString("yyyyMMdd")
                    arrayCbteAsoc(II).Nro = Convert.ToInt64(CStr(WDtsTr(II)("nro_comp")).Substring(5, 8))
                    arrayCbteAsoc(II).PtoVta = Convert.ToInt32(CStr(WDtsTr(II)("nro_comp")).Substring(0, 4))
                    arrayCbteAsoc(II).Tipo = CInt(IIf(WDtsTr(II)("letra") = "A", 201, 206))
                Next

                FeDetReqRow.CbtesAsoc = arrayCbteAsoc
                FeDetReqRow.FchVtoPago = ""
            End If

            'comienza el for de OImp
            'Lleno la matriz con todos los tributos del Comprobante
            If FeDetReqRow.ImpTrib <> 0 Then
                Dim J As Integer = 0
                Dim CantTributos As Integer = 0
                If Not WRows(I)("iibb") + WRows(I)("spro") = 0 Then
                    CantTributos += 1
                    If Not WRows(I)("iibb") = 0 And Not WRows(I)("spro") = 0 And WRows(I)("iibb_alic") <> WRows(I)("perc_spro") Then
                        CantTributos += 1
                    End If
                End If
                If Not WRows(I)("perc_iva") = 0 Then CantTributos += 1
                If Not WRows(I)("oimp") = 0 Then CantTributos += 1

                Dim ArrayTributos(CantTributos - 1) As WSFEv2.Tributo
                Dim TotalBaseImpIIBB As Double = 0
                Dim Impuesto_sproAddic As Object = False
                Dim Impuesto_sproIngresado As Boolean = False
                If Not WRows(I)("iibb") + WRows(I)("spro") = 0 Then
                    ' When baseimp_iibb is zero, the provincial base is rebuilt as grabado +
                    ' exento + nograbado minus iibb, perc_iva and spro.
                    TotalBaseImpIIBB = IIf(WRows(I)("baseimp_iibb") = 0, WRows(I)("grabado") + WRows(I)("exento") + WRows(I)("nograbado") - WRows(I)("iibb") - WRows(I)("perc_iva") - WRows(I)("spro"), WRows(I)("baseimp_iibb"))
                    ' When both provincial amounts share a rate, they merge into one entry whose
                    ' base adds baseimp_spro and whose amount adds both. At different rates both
                    ' flags are set and two entries follow; when only one amount is non-zero, only
                    ' its flag is set.
                    If Not WRows(I)("iibb") = 0 And Not WRows(I)("spro") = 0 Then
                        If WRows(I)("iibb_alic") <> WRows(I)("perc_spro") Then
                            Impuesto_sproAddic = True
                            Impuesto_sproIngresado = True
                        Else
                            ArrayTributos(J) = New WSFEv2.Tributo
                            ArrayTributos(J).Id = 2
                            ArrayTributos(J).Desc = "Impuestos provinciales"
                            ArrayTributos(J).BaseImp = TotalBaseImpIIBB + WRows(I)("baseimp_spro")
                            ArrayTributos(J).Alic = WRows(I)("perc_spro")
                            ArrayTributos(J).Importe = WRows(I)("iibb") + WRows(I)("spro")
                            J += 1
                        End If
                    Else
                        If WRows(I)("iibb") <> 0 Then
                            Impuesto_sproAddic = True
                        Else
                            Impuesto_sproIngresado = True
                        End If
                    End If

                    If Impuesto_sproAddic Then
                        ArrayTributos(J) = New WSFEv2.Tributo
                        ArrayTributos(J).Id = 2
                        ArrayTributos(J).Desc = "Impuestos provinciales"
                        ArrayTributos(J).BaseImp = TotalBaseImpIIBB
                        ArrayTributos(J).Alic = WRows(I)("iibb_alic")
                        ArrayTributos(J).Importe = WRows(I)("iibb")
                        J += 1
                    End If
                    If Impuesto_sproIngresado Then
                        ArrayTributos(J) = New WSFEv2.Tributo
                        ArrayTributos(J).Id = 2
                        ArrayTributos(J).Desc = "Impuestos provinciales"
                        ArrayTributos(J).BaseImp = WRows(I)("baseimp_spro")
                        ArrayTributos(J).Alic = WRows(I)("perc_spro")
                        ArrayTributos(J).Importe = WRows(I)("spro")
                        J += 1
                    End If

                End If

                ' The IVA perception goes as id 1, with grabado as its base.
                If Not WRows(I)("perc_iva") = 0 Then
                    ArrayTributos(J) = New WSFEv2.Tributo
                    ArrayTributos(J).Id = 1
                    ArrayTributos(J).Desc = "Impuestos nacionales"
                    ArrayTributos(J).BaseImp = WRows(I)("grabado")
                    ArrayTributos(J).Alic = WRows(I)("alic_perc_iva")
                    ArrayTributos(J).Importe = WRows(I)("perc_iva")
                    J += 1
                End If



                ' Any other tax goes as id 99, described by desc_oimp, or by "Otro" when desc_oimp
                ' is blank.
                If Not WRows(I)("oimp") = 0 Then
                    ArrayTributos(J) = New WSFEv2.Tributo
                    ArrayTributos(J).Id = 99
                    ArrayTributos(J).BaseImp = WRows(I)("baseimp_oimp")
                    ArrayTributos(J).Alic = WRows(I)("perc_oimp")
                    ArrayTributos(J).Importe = WRows(I)("oimp")
                    ArrayTributos(J).Desc = IIf(WRows(I)("desc_oimp").ToString.Trim() = "", "Otro", WRows(I)("desc_oimp"))
                    J += 1
                End If

                FeDetReqRow.Tributos = ArrayTributos
            End If

            'se fija si hay iva
            If Not FeDetReqRow.ImpIVA = 0 Then
                '\\Carga los ivas
                WDtsDet = dsMain.Tables("alic_iva").Select("cod_vta = '" + WRows(I)("cod_vta") + "' AND (tasa_iva = 10.5 or tasa_iva = 27 or tasa_iva = 21 or tasa_iva = 2.5)")

                Dim k As Integer = 0
                ' Only the rates 10.5, 21, 27 and 2.5 are selected, so the array holds one element
                ' per rate present for this voucher, with the summed neto and total_iva from
                ' alic_iva.
                Dim ArrayIva(WDtsDet.Length - 1) As WSFEv2.AlicIva


                'tasa_iva = 10.5 => 4
                'tasa_iva = 21   => 5
                'tasa_iva = 27   => 6
                'tasa_iva = 2.5  => 9
                For k = 0 To WDtsDet.Length - 1
                    ArrayIva(k) = New WSFEv2.AlicIva

                    ' The nested IIf gives 4, 5 or 6 for 10.5, 21 and 27; the only other selected
                    ' rate, 2.5, falls to 9.
                    ArrayIva(k).Id = IIf(WDtsDet(k)("tasa_iva") = 10.5, 4, IIf(WDtsDet(k)("tasa_iva") = 21, 5, IIf(WDtsDet(k)("tasa_iva") = 27, 6, 9)))

                    ArrayIva(k).BaseImp = Convert.ToDouble(WDtsDet(k)("neto"))
                    ArrayIva(k).Importe = Convert.ToDouble(WDtsDet(k)("total_iva"))
                Next

                FeDetReqRow.Iva = ArrayIva
            End If

            'agrega fila al detalle del request
            FEDetReq.Add(FeDetReqRow)
        Next

        'setea request
        res = W_FE.FE_CAESolicitar(VarYProc.TokenAct, VarYProc.SignAct, CLng(VarYProc.CUITEmp), Ws_CodTipoComp, Ws_NumComp, FEDetReq)

        ' The service result is either a WsError or an FECAEResponse, told apart below by type
        ' name; the tramite number is computed only after sending.
        Dim Ws_TramNro As String = ""
        Dim Ws_TramErrDesc As String = ""
        '\\ Genera al tramite
        SQL = "SELECT tramcae.* FROM tramcae ORDER BY tramcae.nro_tram"
        VarYProc.ActTable(dsMain, "TramCae", SQL, True, False)
        ' The next number is the last nro_tram in order plus one, padded to five digits; Str puts
        ' a leading space before positive numbers, hence the Trim. For example, last "00041" gives
        ' "00042", and an empty table starts at "00001".
        If dtTramCae.Rows.Count >= 1 Then
            Ws_TramNro = Str(CInt(dtTramCae.Rows(dtTramCae.Rows.Count - 1)("nro_tram")) + 1).Trim().PadLeft(5, "0")
        Else
            Ws_TramNro = "00001"
        End If

        Dim wDet As String = ""

        ' On a service error no voucher gets a code. The header is inserted with an empty
        ' det_error, and the error text is appended through InsertX255 after single quotes are
        ' stripped so they cannot end the SQL literal. Every sent voucher gets a detail row with
        ' result R and the same text as its motive.
        If res.GetType().ToString().Trim() = "WebServiceAFIP.WsError" Then
            WErr = res
            Ws_TramErrDesc = "Error: " + WErr.strErrDsc.Trim() + " - Origen: " + WErr.strErrOri.Trim() + " - Operación: " + WErr.strErrOper.Trim() + " - Excepción: " + WErr.strErrDet.Trim()

            MessageBox.Show("Error: " + WErr.strErrDsc.Trim() + vbNewLine + "Origen: " + WErr.strErrOri.Trim() + vbNewLine + "Operación: " + WErr.strErrOper.Trim() + vbNewLine + "Excepción: " + WErr.strErrDet.Trim() + vbNewLine, "Error al tramitar CAE", MessageBoxButtons.OK, MessageBoxIcon.Error)

            VarYProc.ExeCom.CommandText = "INSERT INTO TramCae (id, nro_tram, fecha, desc, det_error) VALUES (1,'" + Ws_TramNro + "', {^" + DateTime.Today.ToString("yyyy-MM-dd") + "}, '" + txtDescrip.Text.Replace("'", "") + "','')"
            VarYProc.ExeCom.ExecuteNonQuery()

            Ws_TramErrDesc = Ws_TramErrDesc.Replace("'", "")

            If Ws_TramErrDesc.Length > 0 Then
                VarYProc.InsertX255("UPDATE TramCae SET det_error = det_error + '", Ws_TramErrDesc.Trim, "' WHERE nro_tram = '" + Ws_TramNro + "'")
            End If

            For WJ = 0 To FEDetReq.Count - 1
                ' The voucher number is rebuilt as the point of sale padded to four digits, a dash
                ' and CbteDesde padded to eight, the same PPPP-NNNNNNNN form stored in comp_vta.
                VarYProc.ExeCom.CommandText = "INSERT INTO TramCaeDet (nro_tram, tipo_comp, letra, nro_comp, motivo, resultado) VALUES ('" + Ws_TramNro + "', '" + Tr_Tipocomp + "','" + Tr_DetComp + "','" + CStr(Ws_NumComp).Trim.PadLeft(4, "0") + "-" + CStr(FEDetReq(WJ).CbteDesde).Trim.PadLeft(8, "0") + "','','R')"
                VarYProc.ExeCom.ExecuteNonQuery()


                If Ws_TramErrDesc.Length > 0 Then
                    Ws_TramErrDesc = Ws_TramErrDesc.Replace("'", "")
                    VarYProc.InsertX255("UPDATE TramCaeDet SET motivo = motivo + '", Ws_TramErrDesc.Trim, "' WHERE nro_tram = '" + Ws_TramNro + "' AND tipo_comp = '" + Tr_Tipocomp + "' AND letra = '" + Tr_DetComp + "' AND nro_comp = '" + CStr(Ws_NumComp).Trim.PadLeft(4, "0") + "-" + CStr(FEDetReq(WJ).CbteDesde).Trim.PadLeft(8, "0") + "'")
                End If
            Next

        Else
            Dim Ws_FchVtoCae As String
            Dim Ws_Cae As String
            Dim Ws_HayRechazo As Boolean = False

            ' Each detail response is handled on its own, so one tramite can mix approved and
            ' rejected vouchers; the header is written with "Sin error" either way.
            ResFV2 = res

            VarYProc.ExeCom.CommandText = "INSERT INTO TramCae (id, nro_tram, fecha, desc, det_error) VALUES (1,'" + Ws_TramNro + "', {^" + DateTime.Today.ToString("yyyy-MM-dd") + "}, '" + txtDescrip.Text.Replace("'", "") + "','Sin error')"
            VarYProc.ExeCom.ExecuteNonQuery()
            For I = 0 To ResFV2.FeDetResp.Length - 1
                If ResFV2.FeDetResp(I).Resultado = "A" Then
                    VarYProc.ExeCom.CommandText = "INSERT INTO TramCaeDet (nro_tram, tipo_comp, letra, nro_comp, resultado, motivo) VALUES ('" + Ws_TramNro + "', '" + Tr_Tipocomp + "','" + Tr_DetComp + "','" + Ws_NumComp.ToString().Trim().PadLeft(4, "0") + "-" + ResFV2.FeDetResp(I).CbteDesde.ToString().Trim().PadLeft(8, "0") + "','" + ResFV2.FeDetResp(I).Resultado + "','')"
                    VarYProc.ExeCom.ExecuteNonQuery()

                    Ws_Cae = ResFV2.FeDetResp(I).CAE
                    ' CAEFchVto arrives as yyyyMMdd and is reshaped to yyyy-MM-dd for the {^...}
                    ' date literal in the update.
                    Ws_FchVtoCae = ResFV2.FeDetResp(I).CAEFchVto.Substring(0, 4) + "-" + ResFV2.FeDetResp(I).CAEFchVto.Substring(4, 2) + "-" + ResFV2.FeDetResp(I).CAEFchVto.Substring(6, 2)

                    ' The update matches type, letter and full number; once cae is non-empty, the
                    ' voucher no longer meets the pending condition of any listing query here.
                    VarYProc.ExeCom.CommandText = "UPDATE comp_vta SET cae      = '" + Ws_Cae + "', f_vtocae = {^" + Ws_FchVtoCae + "} WHERE ALLTRIM(tipo_comp) == '" + Tr_Tipocomp + "' AND ALLTRIM(letra) == '" + Tr_DetComp + "' AND ALLTRIM(nro_comp) == '" + CStr(Ws_NumComp).Trim.PadLeft(4, "0") + "-" + CStr(ResFV2.FeDetResp(I).CbteDesde).Trim.PadLeft(8, "0") + "'"
                    VarYProc.ExeCom.ExecuteNonQuery()

                Else
                    'Concatena el mensaje de rechazo
                    Ws_HayRechazo = True
                    ' The motive is rebuilt for each rejected voucher from its observations as
                    ' "Código<code> - Detalle: <message> - "; with no observations, only the row
                    ' with result R is written.
                    Ws_TramErrDesc = ""

                    If Not ResFV2.FeDetResp(I).Observaciones Is Nothing Then
                        For II = 0 To ResFV2.FeDetResp(I).Observaciones.Length - 1
                            Ws_TramErrDesc += "Código" + ResFV2.FeDetResp(I).Observaciones(II).Code.ToString().Trim() + " - Detalle: " + ResFV2.FeDetResp(I).Observaciones(II).Msg.Trim() + " - "
                        Next
                    End If

                    VarYProc.ExeCom.CommandText = "INSERT INTO TramCaeDet (nro_tram, tipo_comp, letra, nro_comp, motivo, resultado) VALUES ('" + Ws_TramNro + "', '" + Tr_Tipocomp + "','" + Tr_DetComp + "','" + CStr(Ws_NumComp).Trim.PadLeft(4, "0") + "-" + CStr(ResFV2.FeDetResp(I).CbteDesde).Trim.PadLeft(8, "0") + "','','R')"
                    VarYProc.ExeCom.ExecuteNonQuery()


                    If Ws_TramErrDesc.Length > 0 Then
                        Ws_TramErrDesc = Ws_TramErrDesc.Replace("'", "")
                        VarYProc.InsertX255("UPDATE TramCaeDet SET motivo = motivo + '", Ws_TramErrDesc.Trim, "' WHERE nro_tram = '" + Ws_TramNro + "' AND tipo_comp = '" + Tr_Tipocomp + "' AND letra = '" + Tr_DetComp + "' AND nro_comp = '" + CStr(Ws_NumComp).Trim.PadLeft(4, "0") + "-" + CStr(ResFV2.FeDetResp(I).CbteDesde).Trim.PadLeft(8, "0") + "'")
                    End If
                End If
            Next

            ' A single rejection is enough to show the error message, while approved vouchers of
            ' the same batch keep their codes.
            If Ws_HayRechazo Then
                '\\ Genera el tramite con rechazo en los comprobantes, mensaje que comprobante se rechazo y por que.......
                MessageBox.Show("Uno o más comprobantes fueron rechazados, ver detalle para más información.", "Error al tramitar CAE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else


                MessageBox.Show("Tramitación exitosa, ver detalle para más información.", "Tramitar CAE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If
        End If

        '\\este proceso se repite........................................................................................
        'Carga los datos del trámite
        SQL = "SELECT tramcae.* FROM tramcae"
        ' Reloads the tramite list and resets filters and grid, then loads this tramite's detail
        ' and all vouchers before calling MostrarView with dsMain; the form is disabled
        ' afterwards.
        VarYProc.ActTable(dsMain, "TramCae", SQL, True, False)

        'Blanquea las facturas a tramitar
        cmdBlanquea_Click(Me, New System.EventArgs)

        'Aqui prepara y muestra el tramite
        SQL = "SELECT TramCaeDet.* FROM TramCaeDet WHERE ALLTRIM(TramCaeDet.nro_tram) == ALLTRIM('" + Ws_TramNro + "') ORDER BY TramCaeDet.tipo_comp, TramCaeDet.letra, TramCaeDet.nro_comp"
        VarYProc.ActTable(dsMain, "TramCaeDet", SQL, True, False)

        SQL = "SELECT Comp_Vta.* FROM Comp_Vta ORDER BY Comp_Vta.tipo_comp, Comp_Vta.letra, Comp_Vta.nro_comp"
        VarYProc.ActTable(dsMain, "Comp_Vta", SQL, True, False)
        VarYProc.MostrarView(dsMain)

        '\\ Limpiar tablas
        dsMain.Tables("Comp_Vta").Dispose()

        'Desactiva el formulario
        Me.Enabled = False

        '\\fin este proceso se repite.......................................................................................................................................

    End Sub


    ''' <summary>
    ''' Runs the same VarYProc.verificar check as cmdObtenerCAE_Click as soon as the form appears,
    ''' locking the filters and the request button when it reports problems.
    ''' </summary>
    Private Sub frmFEAuthRequest_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim strVer As String = VarYProc.verificar()

        If strVer <> String.Empty Then
            gbFiltro.Enabled = False
            cmdObtenerCAE.Enabled = False
            MessageBox.Show("Atención, se detectaron los siguientes inconvenientes: " + vbLf + vbCr + vbCr + strVer, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
