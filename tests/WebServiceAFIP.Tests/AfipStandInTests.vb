' The library's jobs against the AFIP stand-in (stubs/afip), at the library's own URLs.
Public Class AfipStandInTests

    Private Const CUIT As Long = 20123456786
    Private Shared ReadOnly objTicketFe As New Lazy(Of TicketResponse)(Function() Ingresar("wsfe"))
    Private Shared ReadOnly objTicketFex As New Lazy(Of TicketResponse)(Function() Ingresar("wsfex"))

    ''' <summary>
    ''' Climbs five folders from the test output folder. From
    ''' tests/WebServiceAFIP.Tests/bin/&lt;configuration&gt;/&lt;framework&gt; that reaches the
    ''' folder holding tests and stubs, so an output path of another depth makes every certificate
    ''' path miss.
    ''' </summary>
    Friend Shared Function RutaStubs(ByVal strArchivo As String) As String
        Return IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/afip", strArchivo))
    End Function

    Private Shared Function Ingresar(ByVal strServicio As String) As TicketResponse
        Return Exito(Of TicketResponse)(New WS_AUTH().AUTH_Login("serialNumber=CUIT " & CUIT, strServicio, RutaStubs("firma.p12")))
    End Function

    ''' <summary>
    ''' Library methods return Object holding either the expected response or a WsError. The error
    ''' fields are read late-bound through Object, which compiles only with Option Strict Off.
    ''' Assert.IsType then fails on any other type and returns the value typed as T.
    ''' </summary>
    Private Shared Function Exito(Of T)(ByVal objOut As Object) As T
        If TypeOf objOut Is WsError Then Assert.Fail(objOut.strErrDsc & ": " & objOut.strErrDet)
        Return Assert.IsType(Of T)(objOut)
    End Function

    Private Shared Function Factura(ByVal lngNro As Long, ByVal dblNeto As Double) As WSFEv2.FECAEDetRequest
        Return New WSFEv2.FECAEDetRequest With {.Concepto = 1, .DocTipo = 80, .DocNro = 30500010912, .CbteDesde = lngNro, .CbteHasta = lngNro,
            .CbteFch = Date.Today.ToString("yyyyMMdd"), .ImpNeto = dblNeto, .ImpIVA = dblNeto * 0.21, .ImpTotal = dblNeto * 1.21, .MonId = "PES", .MonCotiz = 1,
            .Iva = {New WSFEv2.AlicIva With {.Id = 5, .BaseImp = dblNeto, .Importe = dblNeto * 0.21}}}
    End Function

    ''' <summary>
    ''' Takes point of sale, then voucher type, and reads with the shared wsfe ticket.
    ''' </summary>
    Private Shared Function UltimoV1(ByVal intPtoVta As Integer, ByVal intTipo As Integer) As Long
        Return Exito(Of WSFEv2.FERecuperaLastCbteResponse)(New WSFE_AFIPv2().FE_CompUltimoAutorizado(objTicketFe.Value.strTRToken, objTicketFe.Value.strTRSing, CUIT, intPtoVta, intTipo)).CbteNro
    End Function

    <Fact>
    Public Sub AUTH_Login_DaTokenFirmaYVencimiento()
        Dim objTicket As TicketResponse = Ingresar("wsfe")
        Assert.NotEmpty(objTicket.strTRToken)
        Assert.NotEmpty(objTicket.strTRSing)
        Assert.True(Date.Parse(objTicket.strTRExpDate & " " & objTicket.strTRExpTime) > Date.Parse(objTicket.strTRGenDate & " " & objTicket.strTRGenTime))
    End Sub

    <Fact>
    Public Sub AUTH_Login_CertificadoAjenoNoConecta()
        Dim objOut As Object = New WS_AUTH().AUTH_Login("serialNumber=CUIT " & CUIT, "wsfe", RutaStubs("firma-ajena.p12"))
        Assert.Equal("ERROR CONEXION WSAA", Assert.IsType(Of WsError)(objOut).strErrDsc)
    End Sub

    <Fact>
    Public Sub FE_CAESolicitar_AutorizaDosYLasConsulta()
        Dim objWs As New WSFE_AFIPv2
        Dim objT As TicketResponse = objTicketFe.Value
        Dim lngUlt As Long = UltimoV1(2, 1)
        ' Here 1 and 2 are voucher type and point of sale, the reverse of UltimoV1's order; the
        ' final check on UltimoV1(2, 1) depends on it.
        Dim objRes As WSFEv2.FECAEResponse = Exito(Of WSFEv2.FECAEResponse)(objWs.FE_CAESolicitar(objT.strTRToken, objT.strTRSing, CUIT, 1, 2,
            New List(Of WSFEv2.FECAEDetRequest) From {Factura(lngUlt + 1, 100), Factura(lngUlt + 2, 50)}))
        Assert.Equal("A", objRes.FeCabResp.Resultado)
        Assert.All(objRes.FeDetResp, Sub(d) Assert.Equal(14, d.CAE.Length))

        Dim objCons As WSFEv2.FECompConsultaResponse = Exito(Of WSFEv2.FECompConsultaResponse)(objWs.FE_CompConsultar(objT.strTRToken, objT.strTRSing, CUIT, 1, lngUlt + 2, 2))
        Assert.Equal(objRes.FeDetResp(1).CAE, objCons.ResultGet.CodAutorizacion)
        Assert.Equal(lngUlt + 2, UltimoV1(2, 1))
    End Sub

    <Fact>
    Public Sub FE_CAESolicitar_NumeroFueraDeSecuenciaEsRechazado()
        Dim objT As TicketResponse = objTicketFe.Value
        ' Skipping a number (last plus 2) draws observation 10016, and the rejected detail is not
        ' recorded, so the last number stays put. A rejection still comes back as a FECAEResponse,
        ' so Exito passes.
        Dim lngUlt As Long = UltimoV1(2, 6)
        Dim objRes As WSFEv2.FECAEResponse = Exito(Of WSFEv2.FECAEResponse)(New WSFE_AFIPv2().FE_CAESolicitar(objT.strTRToken, objT.strTRSing, CUIT, 6, 2,
            New List(Of WSFEv2.FECAEDetRequest) From {Factura(lngUlt + 2, 100)}))
        Assert.Equal("R", objRes.FeDetResp(0).Resultado)
        Assert.Equal(10016, objRes.FeDetResp(0).Observaciones(0).Code)
        Assert.Equal(lngUlt, UltimoV1(2, 6))
    End Sub

    <Fact>
    Public Sub FE_TokenFalsoDevuelveElCodigoDelServicio()
        Dim objErr As WsError = Assert.IsType(Of WsError)(New WSFE_AFIPv2().FE_CompUltimoAutorizado("dG9rZW4=", objTicketFe.Value.strTRSing, CUIT, 2, 1))
        Assert.Equal("INCONVENIENTE DEVOLUCION METODO", objErr.strErrDsc)
        Assert.Equal(600, objErr.intErrCod)
    End Sub

    <Fact>
    Public Sub FE_Parametros_PuntosDeVentaYTiposDeComprobante()
        Dim objWs As New WSFE_AFIPv2
        Dim objT As TicketResponse = objTicketFe.Value
        Dim arrPtos As WSFEv2.PtoVenta() = Exito(Of WSFEv2.FEPtoVentaResponse)(objWs.FE_ParamGetPtosVenta(objT.strTRToken, objT.strTRSing, CUIT)).ResultGet
        Assert.Equal({"N", "N", "S"}, arrPtos.Select(Function(p) p.Bloqueado))
        Assert.Equal("20240630", arrPtos(2).FchBaja)
        Dim objTipos As WSFEv2.CbteTipoResponse = Exito(Of WSFEv2.CbteTipoResponse)(objWs.FE_ParamGetTiposCbte(objT.strTRToken, objT.strTRSing, CUIT))
        Assert.Contains(objTipos.ResultGet, Function(c) c.Id = 1 And c.Desc = "Factura A")
    End Sub

    <Fact>
    Public Sub Dummy_LosTresServiciosResponden()
        Dim objV1 As WSFEv2.DummyResponse = Exito(Of WSFEv2.DummyResponse)(New WSFE_AFIPv2().FE_Dummy())
        Assert.Equal({"OK", "OK", "OK"}, {objV1.AppServer, objV1.DbServer, objV1.AuthServer})
        Assert.Equal("OK", Exito(Of WSFE.DummyResponse)(New WSFE_AFIP().FE_Dummy()).authserver)
        Assert.Equal("OK", Exito(Of WSFEX.DummyResponse)(New WSFEX_AFIP().FEX_Dummy()).AppServer)
    End Sub

    <Fact>
    Public Sub WSFE_AutorizaYConsulta()
        Dim objWs As New WSFE_AFIP
        Dim objT As TicketResponse = objTicketFe.Value
        Dim strCuit As String = CUIT.ToString
        ' The old wsfe rejects a request id not above the last one for this CUIT (error 1010), so
        ' the last id is read and incremented.
        Dim lngId As Long = Exito(Of WSFE.FEUltNroResponse)(objWs.FE_UltNroRequest(objT.strTRToken, objT.strTRSing, strCuit)).nro.value + 1
        Dim intUlt As Integer = Exito(Of WSFE.FERecuperaLastCMPResponse)(objWs.FE_RecuperaLastCmpRequest(objT.strTRToken, objT.strTRSing, strCuit, 2, 3)).cbte_nro
        ' Desde equals hasta because only types 6, 7 and 8 may carry a range. 121 equals 100 plus
        ' 21, which passes the total check behind motivo 12.
        Dim objDet As New WSFE.FEDetalleRequest With {.tipo_doc = 80, .nro_doc = 30500010912, .tipo_cbte = 3, .punto_vta = 2, .cbt_desde = intUlt + 1, .cbt_hasta = intUlt + 1,
            .imp_total = 121, .imp_neto = 100, .impto_liq = 21, .fecha_cbte = Date.Today.ToString("yyyyMMdd"), .fecha_venc_pago = ""}
        Dim objRes As WSFE.FEResponse = Exito(Of WSFE.FEResponse)(objWs.FE_AutRequest(objT.strTRToken, objT.strTRSing, strCuit, lngId, 1, 0, New List(Of WSFE.FEDetalleRequest) From {objDet}))
        Dim objDetRes As WSFE.FEDetalleResponse = objRes.FedResp(0)
        Assert.Equal("A", objDetRes.resultado)

        Assert.Equal(intUlt + 1, Exito(Of WSFE.FERecuperaLastCMPResponse)(objWs.FE_RecuperaLastCmpRequest(objT.strTRToken, objT.strTRSing, strCuit, 2, 3)).cbte_nro)
        Assert.Equal(lngId, Exito(Of WSFE.FEUltNroResponse)(objWs.FE_UltNroRequest(objT.strTRToken, objT.strTRSing, strCuit)).nro.value)
        Assert.Equal(1, Exito(Of WSFE.FEConsultaCAEResponse)(objWs.FE_ConsultaCAERequest(objT.strTRToken, objT.strTRSing, strCuit, strCuit, 3, 2, intUlt + 1, 121, objDetRes.cae, objDetRes.fecha_cbte)).Resultado)
        Assert.Equal(250, Exito(Of WSFE.FERecuperaQTYResponse)(objWs.FE_RecuperaQTYRequest(objT.strTRToken, objT.strTRSing, strCuit)).qty.value)
    End Sub

    <Fact>
    Public Sub WSFEX_AutorizaYConsulta()
        Dim objWs As New WSFEX_AFIP
        Dim objT As TicketResponse = objTicketFex.Value
        Dim strCuit As String = CUIT.ToString
        Dim lngId As Long = Exito(Of WSFEX.FEXResponse_LastID)(objWs.FEX_GetLastId(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet.Id + 1
        Dim lngNro As Long = Exito(Of WSFEX.FEXResponseLast_CMP)(objWs.FEX_GetLast_CMP(objT.strTRToken, objT.strTRSing, strCuit, "2", "19")).FEXResult_LastCMP.Cbte_nro + 1
        Dim lstItems As New List(Of WSFEX.Item) From {New WSFEX.Item With {.Pro_codigo = "P1", .Pro_ds = "Producto", .Pro_qty = 2, .Pro_umed = 7, .Pro_precio_uni = 50, .Pro_total_item = 100}}
        Dim objRes As WSFEX.FEXResponseAuthorize = Exito(Of WSFEX.FEXResponseAuthorize)(objWs.FEX_Autorize(objT.strTRToken, objT.strTRSing, strCuit, lngId, 19, Date.Today.ToString("yyyyMMdd"), 2, lngNro, 1, "S", 203,
            "Cliente", 55000002002, "Calle 1", "", "DOL", 1050.5, "", 100, "", "", "FOB", "", "1",
            New List(Of WSFEX.Permiso) From {New WSFEX.Permiso With {.Id_permiso = "09052EC01006154G", .Dst_merc = 203}}, Nothing, lstItems))
        Assert.Equal("A", objRes.FEXResultAuth.Resultado)

        Assert.Equal(lngId, Exito(Of WSFEX.FEXResponse_LastID)(objWs.FEX_GetLastId(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet.Id)
        Assert.Equal(lngNro, Exito(Of WSFEX.FEXResponseLast_CMP)(objWs.FEX_GetLast_CMP(objT.strTRToken, objT.strTRSing, strCuit, "2", "19")).FEXResult_LastCMP.Cbte_nro)
        Assert.Equal(objRes.FEXResultAuth.Cae, Exito(Of WSFEX.FEXGetCMPResponse)(objWs.FEX_GetCMP(objT.strTRToken, objT.strTRSing, strCuit, "2", "19", lngNro.ToString)).FEXResultGet.Cae)
        ' A permission matches only on both id and destination: the same id passes with 203 and
        ' fails with 212.
        Assert.Equal("OK", Exito(Of WSFEX.FEXResponse_CheckPermiso)(objWs.FEX_CheckPermiso(objT.strTRToken, objT.strTRSing, strCuit, "09052EC01006154G", 203)).FEXResultGet.Status)
        Assert.Equal("NO", Exito(Of WSFEX.FEXResponse_CheckPermiso)(objWs.FEX_CheckPermiso(objT.strTRToken, objT.strTRSing, strCuit, "09052EC01006154G", 212)).FEXResultGet.Status)
    End Sub

    <Fact>
    Public Sub WSFEX_TablasYCotizacion()
        Dim objWs As New WSFEX_AFIP
        Dim objT As TicketResponse = objTicketFex.Value
        Dim strCuit As String = CUIT.ToString
        Assert.Contains(Exito(Of WSFEX.FEXResponse_Mon)(objWs.FEX_GetPARAM_Mon(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet, Function(m) m.Mon_Id = "DOL")
        Assert.NotEmpty(Exito(Of WSFEX.FEXResponse_Umed)(objWs.FEX_GetPARAM_Umed(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet)
        Assert.NotEmpty(Exito(Of WSFEX.FEXResponse_Idi)(objWs.FEX_GetPARAM_Idiomas(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet)
        Assert.NotEmpty(Exito(Of WSFEX.FEXResponse_Tex)(objWs.FEX_GetPARAM_TipoExpo(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet)
        Assert.Contains(Exito(Of WSFEX.FEXResponse_Tipo_Cbte)(objWs.FEX_GetPARAM_TipoCbte(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet, Function(c) c.Cbte_Id = 19)
        Assert.NotEmpty(Exito(Of WSFEX.FEXResponse_DST_cuit)(objWs.FEX_GetPARAM_DSTCuit(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet)
        Assert.Contains(Exito(Of WSFEX.FEXResponse_DST_pais)(objWs.FEX_GetPARAM_DSTPais(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet, Function(p) p.DST_Codigo = "203")
        Assert.NotEmpty(Exito(Of WSFEX.FEXResponse_PtoVenta)(objWs.FEX_GetPARAM_PtoVenta(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet)
        Assert.NotEmpty(Exito(Of WSFEX.FEXResponse_Inc)(objWs.FEX_GetPARAM_Incoterms(objT.strTRToken, objT.strTRSing, strCuit)).FEXResultGet)

        Assert.Equal(1050.5, Exito(Of WSFEX.FEXResponse_Ctz)(objWs.FEX_GetPARAM_Ctz(objT.strTRToken, objT.strTRSing, strCuit, "DOL")).FEXResultGet.Mon_ctz)
        Dim objErr As WsError = Assert.IsType(Of WsError)(objWs.FEX_GetPARAM_Ctz(objT.strTRToken, objT.strTRSing, strCuit, "XXX"))
        Assert.Equal("INCONVENIENTE DEVOLUCION METODO", objErr.strErrDsc)
        Assert.NotEqual(0, objErr.intErrCod)
    End Sub

End Class
