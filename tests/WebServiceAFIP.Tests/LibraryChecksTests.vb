' The library's own checks, answered before any service is called.
Public Class LibraryChecksTests

    ''' <summary>
    ''' Returns its argument only after asserting it is a WsError, so an unexpected result fails as
    ''' a type assertion with a clear message instead of as an invalid cast on the implicit
    ''' conversion from Object.
    ''' </summary>
    Private Shared Function Falla(ByVal objOut As Object) As WsError
        Assert.IsType(Of WsError)(objOut)
        Return objOut
    End Function

    <Fact>
    Public Sub AUTH_Login_RechazaServicioYCertificadoInexistente()
        Dim objAuth As New WS_AUTH
        ' The service name is checked before the certificate is opened: "wsfev1" fails as a
        ' parameter error, while "wsfe" passes that check and only then fails signing with the
        ' missing .p12 file, under operation "LOGIN".
        Dim objErr As WsError = Falla(objAuth.AUTH_Login("cn=x", "wsfev1", "/no/existe.p12"))
        Assert.Equal("ERROR PARAMETRO SERVICIO", objErr.strErrDsc)
        Assert.Equal("EL SERVICIO wsfev1 NO SE ENCUENTRA CONTEMPLADO", objErr.strErrDet)

        objErr = Falla(objAuth.AUTH_Login("cn=x", "wsfe", "/no/existe.p12"))
        Assert.Equal("ERROR AL APLICAR FIRMA DIGITAL", objErr.strErrDsc)
        Assert.Equal("LOGIN", objErr.strErrOper)
    End Sub

    <Fact>
    Public Sub FE_CAESolicitar_ValidaPuntoDeVentaTipoYCantidad()
        Dim objWs As New WSFE_AFIPv2
        Dim lstUno As New List(Of WSFEv2.FECAEDetRequest) From {New WSFEv2.FECAEDetRequest}
        ' The three calls vary one input each: point of sale 0, voucher type 4, then an empty list
        ' with valid point and type. The expected detail texts keep their trailing space.
        Assert.Equal("EL PUNTO DE VENTA INFORMADO (0) NO ES CORRECTO. ", Falla(objWs.FE_CAESolicitar("t", "s", 20123456786, 1, 0, lstUno)).strErrDet)
        Assert.Equal("EL TIPO DE COMPROBANTE INFORMADO (4) NO ES CORRECTO. ", Falla(objWs.FE_CAESolicitar("t", "s", 20123456786, 4, 1, lstUno)).strErrDet)
        Assert.Equal("NO SE INFORMO NINGUN COMPROBANTE", Falla(objWs.FE_CAESolicitar("t", "s", 20123456786, 1, 1, New List(Of WSFEv2.FECAEDetRequest))).strErrDet)
    End Sub

    <Fact>
    Public Sub FE_Consultas_InformanLosCamposFaltantes()
        Dim objWs As New WSFE_AFIPv2
        ' The detail lists every field passed as zero. The second expectation keeps a double space
        ' where the CUIT, which is given, would have been named.
        Assert.Equal("LOS CAMPOS: CUIT PUNTO DE VENTA NO FUERON INFORMADOS", Falla(objWs.FE_CompConsultar("t", "s", 0, 1, 5, 0)).strErrDet)
        Assert.Equal("LOS CAMPOS:  PUNTO DE VENTA TIPO DE COMPROBANTE NO FUERON INFORMADOS", Falla(objWs.FE_CompUltimoAutorizado("t", "s", 20123456786, 0, 0)).strErrDet)
        ' This query takes only the CUIT, so its message uses the singular form.
        Assert.Equal("EL CAMPO CUIT NO FUE INFORMADO", Falla(objWs.FE_ParamGetPtosVenta("t", "s", 0)).strErrDet)
    End Sub

    <Fact>
    Public Sub FE_AutRequest_RechazaListaVaciaYMasDe251()
        Dim objWs As New WSFE_AFIP
        Dim lstDet As New List(Of WSFE.FEDetalleRequest)
        ' An empty list is reported in strErrDsc, not strErrDet, unlike the limit check below.
        Assert.Equal("INCONVENIENTE INICIALIZACION DETALLE COMPROBANTES: NO EXISTEN COMPROBANTES", Falla(objWs.FE_AutRequest("t", "s", "20123456786", 7, 0, 0, lstDet)).strErrDsc)
        ' 252 items is one past the limit of 251, and the count argument 252 matches the list
        ' size.
        For intI As Integer = 1 To 252
            lstDet.Add(New WSFE.FEDetalleRequest)
        Next
        Assert.Equal("LOS COMPROBANTES INFORMADOS SUPERAN EL LIMITE DE 251", Falla(objWs.FE_AutRequest("t", "s", "20123456786", 7, 252, 0, lstDet)).strErrDet)
    End Sub

    <Fact>
    Public Sub FEX_Autorize_RechazaIdiomaNoNumericoYFaltaDeItems()
        Dim objWs As New WSFEX_AFIP
        ' The two calls differ only in the language argument. "EN" is not numeric and fails header
        ' initialization. "1" passes, and with no items the detail names the voucher as "1-1".
        Dim objErr As WsError = Falla(objWs.FEX_Autorize("t", "s", "20123456786", 1, 19, "20261215", 1, 1, 1, "N", 203, "Cliente", 50000000016, "Calle 1", "", "DOL", 1000, "", 100, "", "", "FOB", "", "EN", Nothing, Nothing, Nothing))
        Assert.Equal("INCONVENIENTE INICIALIZACION ENCABEZADO COMPROBANTE", objErr.strErrDsc)
        objErr = Falla(objWs.FEX_Autorize("t", "s", "20123456786", 1, 19, "20261215", 1, 1, 1, "N", 203, "Cliente", 50000000016, "Calle 1", "", "DOL", 1000, "", 100, "", "", "FOB", "", "1", Nothing, Nothing, Nothing))
        Assert.Equal("NO EXISTEN ITEMS ASOCIADOS AL COMPROBANTE: 1-1", objErr.strErrDet)
    End Sub

    <Fact>
    Public Sub FEX_GetCMP_RechazaNumeroNoNumerico()
        ' The number "3-A" is not numeric. The detail echoes type 19 and "1-3-A"; StartsWith
        ' allows more text after it.
        Dim objErr As WsError = Falla(New WSFEX_AFIP().FEX_GetCMP("t", "s", "20123456786", "1", "19", "3-A"))
        Assert.Equal("INCONVENIENTE INICIALIZACION DATOS COMPROBANTE", objErr.strErrDsc)
        Assert.StartsWith("TIPO DE COMPROBANTE: 19 NRO. DE COMPROBANTE: 1-3-A", objErr.strErrDet)
    End Sub

End Class
