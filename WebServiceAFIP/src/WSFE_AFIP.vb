' Exposes the electronic invoicing web service to COM and .NET callers, with one method per remote
' operation. Each method builds a new proxy pointed at strWsUrl with an operation query appended,
' then follows the same path: it fills an authorization object from the token, sign and CUIT,
' fills any request arguments, calls the proxy and checks the response error code. Results are
' typed as Object: the service response when the code is 0, otherwise a WsError that names the
' stage that failed, so callers must test the returned type before using it. The token and sign
' are the values WS_AUTH.AUTH_Login places in a TicketResponse.
Imports System.Collections.Generic

''' <summary>
''' AutoDual publishes a class interface with both dispatch and vtable entries, so COM clients can
''' call these methods; adding or reordering public members changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class WSFE_AFIP

    ''' <summary>
    ''' Shared base address that every method joins to its own operation query when it builds a
    ''' proxy; a change made through strWsUrl affects only later calls.
    ''' </summary>
    Private _strWsUrl As String = "https://servicios1.afip.gov.ar/wsfe/service.asmx?wsdl"

    Public Sub New()
    End Sub

#Region "Propiedades"
#Region "PublicProperties"
    Public Property strWsUrl() As String
        Get
            Return _strWsUrl
        End Get
        Set(ByVal Value As String)
            _strWsUrl = Value
        End Set
    End Property
#End Region


#End Region

#Region "Metodos Publicos"
    ' ESTA INSTRUCCION REALIZA LA INTERACCION CON EL WEB SERVICE DE AFIP A FIN DE OBTENER LA AUTORIZACION DEL CAE, SEGUN LOS COMPROBANTES INFORMADOS
    Public Function FE_AutRequest(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String, ByVal lngIdReq As Long, ByVal intCantReg As Integer, ByVal intPresServ As Integer, ByVal iComprobantes As IList(Of WebServiceAFIP.WSFE.FEDetalleRequest)) As Object


        ' A new proxy is created for each call, so no proxy settings carry over between calls;
        ' only strWsUrl is shared.
        Dim objFEDr As New WebServiceAFIP.WSFE.Service
        Dim objFERs As New WebServiceAFIP.WSFE.FEResponse
        Dim objFERr As New WebServiceAFIP.WSFE.FERequest
        Dim objFEDetR As WebServiceAFIP.WSFE.FEDetalleRequest

        objFEDr.Url = strWsUrl & "?op=FEAutRequest"

        'AUTORIZACION DE AFIP
        Dim objFEAuthR As New WebServiceAFIP.WSFE.FEAuthRequest
        objFEAuthR.Token = strToken
        objFEAuthR.Sign = strSign
        ' Convert.ToInt64 sits outside any Try, so a blank or non-numeric CUIT raises an exception
        ' to the caller instead of returning a WsError; the same holds in every method below that
        ' converts strCuit.
        objFEAuthR.cuit = Convert.ToInt64(strCuit)

        'ENCABEZADO
        Try
            ' The header takes the record count and the request id exactly as given; intCantReg is
            ' never compared with the size of iComprobantes.
            objFERr.Fecr = New WSFE.FECabeceraRequest
            objFERr.Fecr.cantidadreg = intCantReg
            objFERr.Fecr.id = lngIdReq
            objFERr.Fecr.presta_serv = intPresServ
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE INICIALIZACION ENCABEZADO"
            objWsError.strErrOri = "WSFE_AFIP.FE_AutRequest"
            objWsError.strErrDet = "ID REQUERIMIENTO: " & lngIdReq.ToString
            objWsError.strErrOper = "OBTENCION CAE"

            Return objWsError
        End Try


        'DETALLE DE COMPROBANTES A FACTURAR EN AFIP
        With objFERr

            ' Sizes the detail array to the list before the count checks, so an empty list gives a
            ' zero-length array; a Nothing list throws here, outside any Try.
            Array.Resize(.Fedr, iComprobantes.Count)

            If iComprobantes.Count > 0 Then

                ' Example: a list of 251 entries is copied and sent, while 252 entries return the
                ' limit WsError without any call to the service.
                If iComprobantes.Count <= 251 Then

                    ' Slot for the next copy; it advances only after a full copy, and any failure
                    ' returns at once, so a partly filled array is never sent.
                    Dim int_iIndice As Integer = 0
                    For Each objFEDetR In iComprobantes

                        Try

                            ' Each entry is copied field by field into a new object, so the
                            ' request holds new detail objects rather than the caller's list
                            ' items.
                            objFERr.Fedr(int_iIndice) = New WebServiceAFIP.WSFE.FEDetalleRequest
                            objFERr.Fedr(int_iIndice).tipo_doc = objFEDetR.tipo_doc
                            objFERr.Fedr(int_iIndice).nro_doc = objFEDetR.nro_doc
                            objFERr.Fedr(int_iIndice).tipo_cbte = objFEDetR.tipo_cbte
                            objFERr.Fedr(int_iIndice).punto_vta = objFEDetR.punto_vta
                            objFERr.Fedr(int_iIndice).cbt_desde = objFEDetR.cbt_desde
                            objFERr.Fedr(int_iIndice).cbt_hasta = objFEDetR.cbt_hasta
                            objFERr.Fedr(int_iIndice).imp_total = objFEDetR.imp_total
                            objFERr.Fedr(int_iIndice).imp_tot_conc = objFEDetR.imp_tot_conc
                            objFERr.Fedr(int_iIndice).imp_neto = objFEDetR.imp_neto
                            objFERr.Fedr(int_iIndice).impto_liq = objFEDetR.impto_liq
                            objFERr.Fedr(int_iIndice).impto_liq_rni = objFEDetR.impto_liq_rni
                            objFERr.Fedr(int_iIndice).imp_op_ex = objFEDetR.imp_op_ex
                            objFERr.Fedr(int_iIndice).fecha_cbte = objFEDetR.fecha_cbte
                            objFERr.Fedr(int_iIndice).fecha_serv_desde = objFEDetR.fecha_serv_desde
                            objFERr.Fedr(int_iIndice).fecha_serv_hasta = objFEDetR.fecha_serv_hasta
                            objFERr.Fedr(int_iIndice).fecha_venc_pago = objFEDetR.fecha_venc_pago

                            int_iIndice = int_iIndice + 1

                        Catch ex As Exception
                            Dim objWsError As New WsError
                            objWsError.strErrDsc = "INCONVENIENTE INICIALIZACION COMPROBANTE"
                            objWsError.strErrOri = "WSFE_AFIP.FE_AutRequest"
                            ' The null-conditional keeps a Nothing entry from throwing a second
                            ' time while the message is built; in that case the detail reads
                            ' "COMPROBANTE: -" followed by the exception text.
                            objWsError.strErrDet = "COMPROBANTE: " & objFEDetR?.tipo_cbte.ToString & "-" & ex.Message.ToUpper
                            objWsError.strErrOper = "OBTENCION CAE"
                            Return objWsError
                        End Try

                    Next

                    Try
                        ' Transport failures, SOAP faults and deserialisation errors all end up
                        ' here as one WsError carrying the upper-cased exception message.
                        objFERs = objFEDr.FEAutRequest(objFEAuthR, objFERr)
                    Catch ex As Exception
                        Dim objWsError As New WsError
                        objWsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
                        objWsError.strErrOri = "WSFEX_AFIP.FE_AutRequest()"
                        objWsError.strErrDet = ex.Message.ToUpper
                        objWsError.strErrOper = "OBTENCION CAE"
                        Return objWsError
                    End Try

                    ' A percode of 0 marks success; any other code is copied into intErrCod
                    ' together with perrmsg and the service flag, so callers can branch on the
                    ' number.
                    If objFERs.RError.percode = 0 Then
                        Return objFERs
                    Else
                        Dim objWsError As New WsError
                        objWsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
                        objWsError.strErrOri = "WSFEX_AFIP.FEX_Autorize()"
                        ' Puts the request id and the service message on separate lines; for
                        ' request 15 the first line reads "ID REQUEST: 15" and perrmsg follows on
                        ' the next.
                        objWsError.strErrDet = "ID REQUEST: " & CStr(lngIdReq) & vbNewLine & objFERs.RError.perrmsg
                        objWsError.intErrCod = objFERs.RError.percode
                        objWsError.strErrOper = "OBTENCION CAE"
                        objWsError.intErrServ = intPresServ
                        Return objWsError
                    End If

                Else

                    ' Nothing is sent in this branch; the 251 limit is fixed in code and is not
                    ' read from FE_RecuperaQTYRequest.
                    Dim objWsError As New WsError
                    objWsError.strErrDsc = "INCONVENIENTE INICIALIZACION COMPROBANTES"
                    objWsError.strErrOri = "WSFE_AFIP.FE_AutRequest"
                    objWsError.strErrDet = "LOS COMPROBANTES INFORMADOS SUPERAN EL LIMITE DE 251"
                    objWsError.strErrOper = "OBTENCION CAE"
                    Return objWsError


                End If


            Else
                ' Reached when the list is empty; the service is not called.
                Dim objWsError As New WsError
                objWsError.strErrDsc = "INCONVENIENTE INICIALIZACION DETALLE COMPROBANTES: NO EXISTEN COMPROBANTES"
                objWsError.strErrOri = "WSFE_AFIP.FE_AutRequest"
                objWsError.strErrDet = "ID REQUERIMIENTO: " & lngIdReq.ToString
                objWsError.strErrOper = "OBTENCION CAE"
                Return objWsError
            End If

        End With


    End Function


    ''' <summary>
    ''' Sends only the authorization fields and applies the same two checks as FE_AutRequest: a call
    ''' that throws becomes one WsError, and a nonzero percode becomes another that carries the
    ''' code.
    ''' </summary>
    Public Function FE_UltNroRequest(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim objFuN As New WebServiceAFIP.WSFE.Service
        Dim objFUnS As New WebServiceAFIP.WSFE.FEUltNroResponse

        objFuN.Url = strWsUrl & "?op=FEUltNroRequest"

        'CONFIGURACION FE AUTORIZACION
        Dim objFEAuthR As New WebServiceAFIP.WSFE.FEAuthRequest
        objFEAuthR.Token = strToken
        objFEAuthR.Sign = strSign
        objFEAuthR.cuit = Convert.ToInt64(strCuit)


        'INVOCACION AL METODO
        Try
            ' Any exception from the proxy becomes a WsError; the response is used below only if
            ' this call returned.
            objFUnS = objFuN.FEUltNroRequest(objFEAuthR)
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_UltNroRequest()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "OBTENCION DEL ULTIMO NUMERO DE ID REQUEST"
            Return objWsError
        End Try

        'VALIDACION DE LA RESPUESTA
        If objFUnS.RError.percode = 0 Then
            ' The whole response object is returned, so the caller reads the number from its typed
            ' fields after checking that the result is not a WsError.
            Return objFUnS
        Else
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_UltNroRequest()"
            objWsError.strErrDet = objFUnS.RError.perrmsg
            objWsError.intErrCod = objFUnS.RError.percode
            objWsError.strErrOper = "OBTENCION DEL ULTIMO NUMERO DE ID REQUEST"
            Return objWsError
        End If


    End Function


    ' ESTE METODO SE UTILIZA PARA CONSULTAR AFIP LA VALIDEZ DE UN CAE DETERMINADO, INFORMANDOLE LOS PARAMETROS NECESARIOS
    Public Function FE_ConsultaCAERequest(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String, ByVal strCuitEm As String, ByVal intTipoCbte As Integer, ByVal intPtoVta As Integer, ByVal lngCbteNro As Long, ByVal dblImpTotal As Double, ByVal strCae As String, ByVal strFechaCbte As String) As Object

        ' Sends the issuer CUIT, voucher type, point of sale, number, total, CAE and date to the
        ' service for checking; the date string is passed on unchanged, so its format is up to the
        ' caller.
        Dim objFECAer As New WebServiceAFIP.WSFE.Service
        Dim objFECAes As New WebServiceAFIP.WSFE.FEConsultaCAEResponse
        Dim objFECAeq As New WebServiceAFIP.WSFE.FEConsultaCAEReq
        objFECAer.Url = strWsUrl & "?op=FEConsultaCAERequest"

        'AUTORIZACION FEAUTH
        Dim objFEAuthR As New WebServiceAFIP.WSFE.FEAuthRequest
        objFEAuthR.Token = strToken
        objFEAuthR.Sign = strSign
        objFEAuthR.cuit = Convert.ToInt64(strCuit)

        'CARGA DE DATOS QUE SE CONSULTAN POR CAE
        Try
            objFECAeq.cae = strCae
            objFECAeq.cbt_nro = lngCbteNro
            ' This conversion sits inside the Try, so, unlike strCuit, a bad issuer CUIT comes
            ' back as a WsError with the conversion message.
            objFECAeq.cuit_emisor = Convert.ToInt64(strCuitEm)
            objFECAeq.fecha_cbte = strFechaCbte
            objFECAeq.imp_total = dblImpTotal
            objFECAeq.punto_vta = intPtoVta
            objFECAeq.tipo_cbte = intTipoCbte
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE INICIALIZACION ARGUMENTO"
            objWsError.strErrOri = "WSFE_AFIP.FE_ConsultaCAERequest()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "CONSULTA VALIDEZ CAE"
            Return objWsError
        End Try


        'INVOCACION AL METODO
        Try
            ' The proxy call has its own Try so that its failures are reported as a request error,
            ' not as an argument error.
            objFECAes = objFECAer.FEConsultaCAERequest(objFEAuthR, objFECAeq)
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_ConsultaCAERequest()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "CONSULTA VALIDEZ CAE"
            Return objWsError
        End Try

        'VALIDACION MEDIANTE CODIGO DE ERROR
        If objFECAes.RError.percode = 0 Then
            Return objFECAes
        Else
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_ConsultaCAERequest()"
            objWsError.strErrDet = objFECAes.RError.perrmsg
            objWsError.intErrCod = objFECAes.RError.percode
            objWsError.strErrOper = "CONSULTA VALIDEZ CAE"
            Return objWsError
        End If
    End Function


    ' OBTIENE LA CANTIDAD MAXIMA DE REGISTROS DETALLE QUE DEVUELVE EL WEBSERVICE
    Public Function FE_RecuperaQTYRequest(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        ' Only the authorization fields are sent; the count comes back inside the
        ' FERecuperaQTYResponse once percode is 0.
        Dim objFeQ As New WebServiceAFIP.WSFE.Service
        Dim objFeQs As New WebServiceAFIP.WSFE.FERecuperaQTYResponse

        objFeQ.Url = strWsUrl & "?op=FERecuperaQTYRequest"

        'ARUMENTOS DE AUTORIZACION
        Dim objFEAuthR As New WebServiceAFIP.WSFE.FEAuthRequest
        objFEAuthR.Token = strToken
        objFEAuthR.Sign = strSign
        objFEAuthR.cuit = Convert.ToInt64(strCuit)


        'INVOCACION AL METODO
        Try
            ' A thrown call is reported with the operation text that names the maximum-count
            ' query, so callers can tell which step failed.
            objFeQs = objFeQ.FERecuperaQTYRequest(objFEAuthR)
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_RecuperaQTYRequest()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "CONSULTA CANTIDAD MAXIMA DE REGISTROS DETALLE"
            Return objWsError
        End Try

        'VALIDACION DE LA RESPUESTA A LA LLAMADA
        If objFeQs.RError.percode = 0 Then
            Return objFeQs
        Else
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_RecuperaQTYRequest()"
            objWsError.strErrDet = objFeQs.RError.perrmsg
            objWsError.intErrCod = objFeQs.RError.percode
            objWsError.strErrOper = "CONSULTA CANTIDAD MAXIMA DE REGISTROS DETALLE"
            Return objWsError
        End If
    End Function

    ' OBTIENE EN ULTIMO NUMERO DE COMPROBANTE POR ENCIMA DE UN TIPO DE COMPROBANTE Y EL PUNTO DE VENTA DADO
    Public Function FE_RecuperaLastCmpRequest(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String, ByVal intPtoVta As Integer, ByVal intTipoCbte As Integer) As Object

        Dim objLCMPr As New WebServiceAFIP.WSFE.Service
        Dim objLCMPs As New WebServiceAFIP.WSFE.FERecuperaLastCMPResponse
        ' Carries the two keys that pick which numbering sequence the service reports on.
        Dim objCmp As New WebServiceAFIP.WSFE.FELastCMPtype

        objLCMPr.Url = strWsUrl & "?op=FERecuperaLastCMPRequest"

        Dim objFEAuthR As New WebServiceAFIP.WSFE.FEAuthRequest
        objFEAuthR.Token = strToken
        objFEAuthR.Sign = strSign
        objFEAuthR.cuit = Convert.ToInt64(strCuit)

        'DETALLE DE ARGUMENTOS AL SERVICIO
        Try
            ' Point of sale and voucher type are passed as given; no range check is made before
            ' the call.
            objCmp.PtoVta = intPtoVta                                       'DETALLE PUNTO DE VENTA
            objCmp.TipoCbte = intTipoCbte                                   'TIPO DE COMPROBANTE
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE INCIALIZACION DE ARGUMENTOS"
            objWsError.strErrOri = "WSFE_AFIP.FE_RecuperaLastCmpRequest()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "CONSULTA ULTIMO NUMERO DE COMPROBANTE"
            Return objWsError
        End Try

        'INVOCACION AL WEBSERVICE
        Try
            ' Failures of the call itself become a WsError here; errors the service reports arrive
            ' in RError and are handled below.
            objLCMPs = objLCMPr.FERecuperaLastCMPRequest(objFEAuthR, objCmp)
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_RecuperaLastCmpRequest()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "CONSULTA ULTIMO NUMERO DE COMPROBANTE"
            Return objWsError
        End Try

        'VALIDACION ACERCA DE LA CORRECCION DEL SERVICIO
        If objLCMPs.RError.percode = 0 Then
            ' Returned only when percode is 0; otherwise the code and message are moved into a
            ' WsError.
            Return objLCMPs
        Else
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_RecuperaLastCmpRequest()"
            objWsError.strErrDet = objLCMPs.RError.perrmsg
            objWsError.intErrCod = objLCMPs.RError.percode
            objWsError.strErrOper = "CONSULTA ULTIMO NUMERO DE COMPROBANTE"
            Return objWsError
        End If
    End Function


    'ESTE METODO PERMITE VERIFICAR LA INTERACTUACION CON EL WEB SERVICE DE AFIP
    Public Function FE_Dummy() As Object

        ' Needs no token, sign or CUIT; only the proxy and its response object are set up.
        Dim objDummy As New WebServiceAFIP.WSFE.Service
        Dim objDummyS As New WebServiceAFIP.WSFE.DummyResponse

        objDummy.Url = strWsUrl & "?op-FEDummy"

        Try
            ' The reply is returned without any error-code check, unlike the other methods, so any
            ' call that does not throw yields a DummyResponse.
            objDummyS = objDummy.FEDummy
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            objWsError.strErrOri = "WSFE_AFIP.FE_Dummy()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "VERIFICACION DEL ESTADO DEL SERVICIO"
            Return objWsError
        End Try

        Return objDummyS

    End Function

#End Region

End Class
