' Signs in at WSAA, asks wsfev1 for the last authorized Factura A of point of sale 1,
' authorizes the next one and prints its CAE. Argument: the sign-in certificate (PKCS#12).
Module Ejemplo

    ''' <summary>
    ''' Falla ends the process, so each cast after an error check runs only on a successful result.
    ''' </summary>
    Sub Main(ByVal args() As String)
        Const CUIT As Long = 20123456786
        Dim objLogin As Object = New WS_AUTH().AUTH_Login("serialNumber=CUIT " & CUIT, "wsfe", args(0))
        If TypeOf objLogin Is WsError Then Falla(objLogin)
        Dim objTicket As TicketResponse = objLogin

        Dim objWs As New WSFE_AFIPv2
        Dim objOut As Object = objWs.FE_CompUltimoAutorizado(objTicket.strTRToken, objTicket.strTRSing, CUIT, 1, 1)
        If TypeOf objOut Is WsError Then Falla(objOut)
        ' The next number is the last authorized plus one, so 41 gives 42; it is used as both
        ' CbteDesde and CbteHasta, so exactly one voucher is requested.
        Dim lngNro As Long = CType(objOut, WSFEv2.FERecuperaLastCbteResponse).CbteNro + 1
        Console.WriteLine("Último autorizado: " & (lngNro - 1))

        ' Net 100 plus VAT 21 gives the total of 121, and the single Iva entry carries the same
        ' base and amount.
        Dim objDet As New WSFEv2.FECAEDetRequest With {.Concepto = 1, .DocTipo = 80, .DocNro = 30500010912,
            .CbteDesde = lngNro, .CbteHasta = lngNro, .CbteFch = Date.Today.ToString("yyyyMMdd"),
            .ImpNeto = 100, .ImpIVA = 21, .ImpTotal = 121, .MonId = "PES", .MonCotiz = 1,
            .Iva = {New WSFEv2.AlicIva With {.Id = 5, .BaseImp = 100, .Importe = 21}}}
        objOut = objWs.FE_CAESolicitar(objTicket.strTRToken, objTicket.strTRSing, CUIT, 1, 1, New List(Of WSFEv2.FECAEDetRequest) From {objDet})
        If TypeOf objOut Is WsError Then Falla(objOut)
        Dim objRes As WSFEv2.FECAEDetResponse = CType(objOut, WSFEv2.FECAEResponse).FeDetResp(0)
        ' The number is padded to eight digits, so 42 prints as 0001-00000042.
        Console.WriteLine("Factura A 0001-" & lngNro.ToString("00000000") & ": " & objRes.Resultado & " CAE " & objRes.CAE & " vence " & objRes.CAEFchVto)
    End Sub

    Private Sub Falla(ByVal objErr As WsError)
        Console.WriteLine(objErr.strErrDsc & ": " & objErr.strErrDet)
        Environment.Exit(1)
    End Sub

End Module
