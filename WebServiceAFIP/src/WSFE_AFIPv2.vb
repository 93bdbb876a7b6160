#Region ""
Imports System.Web.Services
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Pkcs
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' AutoDual exposes this class to COM with a dual interface. The functions declare no return type,
''' so each returns Object and the caller must check whether it got a service response or a WsError.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class WSFE_AFIPv2

    'DEFINO PROPIEDADES DE WEB SERVICE
    Private _strWsUrl As String = "https://servicios1.afip.gov.ar/wsfev1/service.asmx?wsdl"
    ''' <summary>
    ''' Each function reads this property when it builds its request, so a change here affects only
    ''' calls made after it.
    ''' </summary>
    Property strWsUrl() As String
        Get
            strWsUrl = _strWsUrl
        End Get
        Set(ByVal Value As String)
            ' No check is made on the new value; it is used as given as the base of every method
            ' URL.
            _strWsUrl = Value
        End Set
    End Property

    'SOLICITO RESPUESTA (CAE)
    Function FE_CAESolicitar(ByVal strToken As String, ByVal strSign As String, ByVal lngCuit As Long, ByVal intTipoCbt As Integer, ByVal intPtoVta As Integer, ByVal iComprobantes As IList(Of WSFEv2.FECAEDetRequest))

        'VALIDO PUNTO DE VENTA
        If intPtoVta = 0 Then
            ''DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE PARAMETROS"
            ' Only zero is rejected here; any other point-of-sale number, negative ones included,
            ' is passed on to the service.
            oError.strErrOri = "WSFE_AFIP.FE_CAESolicitar"
            oError.strErrDet = "EL PUNTO DE VENTA INFORMADO (" & intPtoVta & ") NO ES CORRECTO. "
            oError.strErrOper = "OBTENCION CAE"

            'DEVUELVO ERROR
            Return oError
        End If

        'VALIDO TIPO DE CBTE
        If intTipoCbt <> 1 And intTipoCbt <> 2 And intTipoCbt <> 3 And intTipoCbt <> 6 And intTipoCbt <> 7 And intTipoCbt <> 8 And intTipoCbt <> 201 And intTipoCbt <> 202 And intTipoCbt <> 203 And intTipoCbt <> 206 And intTipoCbt <> 207 And intTipoCbt <> 208 And intTipoCbt <> 211 And intTipoCbt <> 212 And intTipoCbt <> 213 Then
            ''DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE PARAMETROS"
            ' Any voucher type outside the fixed list above is rejected before any service object
            ' is created.
            oError.strErrOri = "WSFE_AFIP.FE_CAESolicitar"
            oError.strErrDet = "EL TIPO DE COMPROBANTE INFORMADO (" & intTipoCbt & ") NO ES CORRECTO. "
            oError.strErrOper = "OBTENCION CAE"

            'DEVUELVO ERROR
            Return oError
        End If

        'VALIDO CANTIDAD DE COMPROBANTE A REGISTRAR
        If iComprobantes.Count = 0 Then
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE PARAMETROS"
            oError.strErrOri = "WSFE_AFIP.FE_CAESolicitar"
            ' An empty list stops here, which also keeps the array bound further down from
            ' becoming minus one.
            oError.strErrDet = "NO SE INFORMO NINGUN COMPROBANTE"
            oError.strErrOper = "OBTENCION CAE"

            'DEVUELVO ERROR
            Return oError
        End If

        'DEFINO LAS VARIABLES
        Dim objWsAFIP As New WSFEv2.Service
        Dim objAutenticacion As New WSFEv2.FEAuthRequest
        Dim objRespuesta As WSFEv2.FECAEResponse
        Dim objSolicitud As New WSFEv2.FECAERequest
        Dim objCabecera As New WSFEv2.FECAECabRequest

        ' The operation name is appended to the configured URL as a query string. The same pattern
        ' is used for every method in this class.
        objWsAFIP.Url = strWsUrl & "?op=FECAESolicitar"
        ' A failure while filling the credentials is returned as a WsError rather than thrown, as
        ' are all failures in this function.
        Try
            'DEFINO LOS DATOS DE AUTENTICACION
            objAutenticacion.Token = strToken
            objAutenticacion.Sign = strSign
            objAutenticacion.Cuit = lngCuit
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE INCIALIZACION DE ARGUMENTOS"
            oError.strErrOri = "WSFE_AFIP.FE_CAESolicitar()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "OBTENCION CAE"

            'DEVUELVO EL ERROR
            Return oError
        End Try


        Try
            ' CantReg is taken from the same list that fills the detail array, so the header count
            ' always matches the number of details sent.
            objCabecera.CantReg = iComprobantes.Count
            objCabecera.CbteTipo = intTipoCbt
            objCabecera.PtoVta = intPtoVta

        Catch ex As Exception
            ''DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE INICIALIZACION ENCABEZADO"
            oError.strErrOri = "WSFE_AFIP.FE_CAESolicitar"
            oError.strErrDet = "CANTIDAD REGISTROS: " & iComprobantes.Count & "PUNTO DE VENTA: " & intTipoCbt & "TIPO DE COMPROBANTE: " & intPtoVta & ex.Message
            oError.strErrOper = "OBTENCION CAE"

            'DEVUELVO ERROR
            Return oError
        End Try

        ' The bound is Count minus one, so three vouchers give indices 0 to 2. The earlier Count
        ' check guarantees at least one element.
        Dim arrComprobantes(iComprobantes.Count - 1) As WSFEv2.FECAEDetRequest
        Dim indiceComprobante As Integer = 0

        ' Vouchers are copied in enumeration order, so the detail array keeps the caller's order.
        For Each objComprobante As WSFEv2.FECAEDetRequest In iComprobantes
            Try
                arrComprobantes(indiceComprobante) = objComprobante
                indiceComprobante += 1
            Catch ex As Exception
                'DEFINO ERROR
                Dim oError As New WsError

                'LE INDICO LAS PROPIEDADES
                oError.strErrDsc = "INCONVENIENTE INICIALIZACION COMPROBANTE"
                oError.strErrOri = "WSFE_AFIP.FE_CAESolicitar"
                oError.strErrDet = "COMPROBANTE: " & objSolicitud.FeCabReq.PtoVta & "-" & objComprobante.CbteDesde & " " & ex.Message.ToUpper
                oError.strErrOper = "OBTENCION CAE"

                'DEVUELVO ERROR
                Return oError
            End Try
        Next
        'ASIGNO CABECERA DE WSFE
        objSolicitud.FeCabReq = objCabecera

        'ASIGNO DETALLE DE WSFE
        objSolicitud.FeDetReq = arrComprobantes

        ' Transport or SOAP failures from the call are caught and returned as a WsError whose
        ' detail is the exception message in upper case.
        Try
            'LEVANTO LOS DATOS DEL WSFE
            objRespuesta = objWsAFIP.FECAESolicitar(objAutenticacion, objSolicitud)
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            oError.strErrOri = "WSFEX_AFIP.FE_CAESolicitar()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "OBTENCION CAE"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        'SI NO EXISTE ERROR DEVUELVO EL RESULTADO SINO INFORMO EL ERROR
        If objRespuesta.Errors Is Nothing Then
            ' A response counts as a success only when Errors is Nothing. The response is then
            ' returned as it came from the service.
            Return objRespuesta
        Else
            ''DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            oError.strErrOri = "WSFEX_AFIP.FE_CAESolicitar()"
            ' Only the first service error is copied; any further entries in Errors are not
            ' returned.
            oError.strErrDet = objRespuesta.Errors(0).Msg
            ' intErrCod is set only on this path, so errors raised locally leave it at its
            ' default.
            oError.intErrCod = objRespuesta.Errors(0).Code
            oError.strErrOper = "OBTENCION CAE"

            'DEVUELVO EL ERROR
            Return oError
        End If
    End Function

    'CONSULTO LOS DATOS DE UN COMPROBANTE YA EMITIDO
    Function FE_CompConsultar(ByVal strToken As String, ByVal strSign As String, ByVal lngCuit As Long, ByVal intCbteTipo As Integer, ByVal lngCbteNro As Long, ByVal intPtoVta As Integer)
        'VALIDO LOS DATOS
        If lngCuit = Nothing Or intCbteTipo = Nothing Or lngCbteNro = Nothing Or intPtoVta = Nothing Then
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE PARAMETROS"
            ' The check above compares numbers with Nothing, which for Long and Integer means
            ' zero, so only zero values are rejected.
            oError.strErrOri = "WSFE_AFIP.FE_CompConsultar()"
            ' Only the missing fields are named. With CUIT and point of sale both zero, the text
            ' reads "LOS CAMPOS: CUIT PUNTO DE VENTA NO FUERON INFORMADOS".
            oError.strErrDet = "LOS CAMPOS: " & IIf(lngCuit = Nothing, "CUIT", String.Empty) & IIf(intPtoVta = Nothing, " PUNTO DE VENTA", String.Empty) & IIf(intCbteTipo = Nothing, " TIPO DE COMPROBANTE", String.Empty) & IIf(lngCbteNro = Nothing, " NRO. DE COMPROBANTE", String.Empty) & " NO FUERON INFORMADOS"
            oError.strErrOper = "CONSULTA DATOS COMPROBANTE YA EMITIDO"

            'DEVUELVO ERROR
            Return oError
        End If

        'DEFINO LAS VARIABLES
        Dim objWsAFIP As New WSFEv2.Service
        Dim objSolicitud As New WSFEv2.FECompConsultaReq
        ' This instance is replaced by the result of the service call below.
        Dim objRespuesta As New WSFEv2.FECompConsultaResponse
        objWsAFIP.Url = strWsUrl & "?op=FECompConsultar"

        'DEFINO LOS DATOS DE AUTENTICACION
        Dim objAutenticacion As New WSFEv2.FEAuthRequest

        ' Credentials are filled per call; nothing is cached between calls, so each call needs a
        ' valid token and sign.
        Try
            'LE ASIGNO LOS DATOS DE AUTENTIFICACION
            objAutenticacion.Token = strToken
            objAutenticacion.Sign = strSign
            objAutenticacion.Cuit = lngCuit
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE INCIALIZACION DE ARGUMENTOS"
            oError.strErrOri = "WSFE_AFIP.FE_CompConsultar()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "CONSULTA DATOS COMPROBANTE YA EMITIDO"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        Try
            'DEFINO LOS PARAMETROS A ENVIAR
            objSolicitud.CbteTipo = intCbteTipo
            objSolicitud.CbteNro = lngCbteNro
            objSolicitud.PtoVta = intPtoVta

        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE INCIALIZACION DE ARGUMENTOS"
            oError.strErrOri = "WSFE_AFIP.FE_CompConsultar()"
            oError.strErrDet = "TIPO DE COMPROBANTE: " & intCbteTipo & " NRO. DE COMPROBANTE: " & lngCbteNro & " PTO. DE VENTA: " & intPtoVta & " " & ex.Message.ToUpper
            oError.strErrOper = "CONSULTA DATOS COMPROBANTE YA EMITIDO"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        ' The voucher is identified by type, number and point of sale together.
        Try
            'LEVANTO LOS DATOS DEL WSFE
            objRespuesta = objWsAFIP.FECompConsultar(objAutenticacion, objSolicitud)
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            oError.strErrOri = "WSFE_AFIP.FE_CompConsultar()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "CONSULTA DATOS COMPROBANTE YA EMITIDO"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        'SI NO EXISTE ERROR DEVUELVO EL RESULTADO SINO INFORMO EL ERROR
        If objRespuesta.Errors Is Nothing Then
            ' The returned object is the raw service response; the caller reads the voucher data
            ' from it.
            Return objRespuesta
        Else
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            oError.strErrOri = "WSFE_AFIP.FE_CompConsultar()"
            ' As in the other functions, only the first service error is reported.
            oError.strErrDet = objRespuesta.Errors(0).Msg
            oError.intErrCod = objRespuesta.Errors(0).Code
            oError.strErrOper = "CONSULTA DATOS COMPROBANTE YA EMITIDO"

            'DEVUELVO EL ERROR
            Return oError
        End If
    End Function

    'CONSULTO LOS PUNTOS DE VENTA ASIGNADOS
    Function FE_ParamGetPtosVenta(ByVal strToken As String, ByVal strSign As String, ByVal lngCuit As Long)

        'VALIDO LOS DATOS
        If lngCuit = Nothing Then
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE PARAMETROS"
            oError.strErrOri = "WSFE_AFIP.FE_ParamGetPtosVenta()"
            oError.strErrDet = "EL CAMPO CUIT NO FUE INFORMADO"
            oError.strErrOper = "CONSULTA PUNTOS DE VENTAS ASIGNADO"

            'DEVUELVO ERROR
            Return oError
        End If

        'DIMENSIONO LAS VARIABLES
        Dim objWsAFIP As New WSFEv2.Service
        ' This instance is replaced by the result of the service call below.
        Dim objRespuesta As New WSFEv2.FEPtoVentaResponse

        'DEFINO LA URL DEL METODO
        objWsAFIP.Url = strWsUrl & "?op=FEParamGetPtosVenta"

        'DEFINO LOS DATOS DE AUTENTICACION
        Dim objAutenticacion As New WSFEv2.FEAuthRequest

        Try
            'LE ASIGNO LOS DATOS DE AUTENTIFICACION
            objAutenticacion.Token = strToken
            objAutenticacion.Sign = strSign
            objAutenticacion.Cuit = lngCuit
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE INCIALIZACION DE ARGUMENTOS"
            oError.strErrOri = "WSFE_AFIP.FE_ParamGetPtosVenta()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "CONSULTA PUNTOS DE VENTAS ASIGNADO"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        Try
            'LEVANTO LOS DATOS DEL WSFE
            objRespuesta = objWsAFIP.FEParamGetPtosVenta(objAutenticacion)
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            oError.strErrOri = "WSFE_AFIP.FE_ParamGetPtosVenta()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "CONSULTA PUNTOS DE VENTAS ASIGNADO"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        'SI NO EXISTE ERROR DEVUELVO EL RESULTADO SINO INFORMO EL ERROR
        If objRespuesta.Errors Is Nothing Then
            Return objRespuesta
        Else
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            oError.strErrOri = "WSFE_AFIP.FE_ParamGetPtosVenta()"
            oError.strErrDet = objRespuesta.Errors(0).Msg
            oError.intErrCod = objRespuesta.Errors(0).Code
            oError.strErrOper = "CONSULTA PUNTOS DE VENTAS ASIGNADO"

            'DEVUELVO EL ERROR
            Return oError
        End If
    End Function

    'CONSULTAR ULTIMO COMPROBANTE AUTORIZADO
    Function FE_CompUltimoAutorizado(ByVal strToken As String, ByVal strSign As String, ByVal lngCuit As Long, ByVal intPtoVta As Integer, ByVal intCbteTipo As Integer)

        'VALIDO LOS DATOS
        If lngCuit = Nothing Or intPtoVta = Nothing Or intCbteTipo = Nothing Then
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE PARAMETROS"
            oError.strErrOri = "WSFE_AFIP.FE_CompUltimoAutorizado()"
            ' Only the fields that are zero are listed, in the order CUIT, point of sale, voucher
            ' type.
            oError.strErrDet = "LOS CAMPOS: " & IIf(lngCuit = Nothing, "CUIT", String.Empty) & IIf(intPtoVta = Nothing, " PUNTO DE VENTA", String.Empty) & IIf(intCbteTipo = Nothing, " TIPO DE COMPROBANTE", String.Empty) & " NO FUERON INFORMADOS"
            oError.strErrOper = "CONSULTA ULTIMO COMPROBANTE TRAMITADO"

            'DEVUELVO ERROR
            Return oError
        End If

        'DIMENSIONO LAS VARIABLES
        Dim objWsAFIP As New WSFEv2.Service
        Dim objRespuesta As New WSFEv2.FERecuperaLastCbteResponse

        'DEFINO LA URL DEL METODO
        objWsAFIP.Url = strWsUrl & "?op=FECompUltimoAutorizado"


        'DEFINO LOS DATOS DE AUTENTICACION
        Dim objAutenticacion As New WSFEv2.FEAuthRequest

        Try
            'LE ASIGNO LOS DATOS DE AUTENTIFICACION
            objAutenticacion.Token = strToken
            objAutenticacion.Sign = strSign
            objAutenticacion.Cuit = lngCuit
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE INCIALIZACION DE ARGUMENTOS"
            oError.strErrOri = "WSFE_AFIP.FE_CompUltimoAutorizado()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "CONSULTA ULTIMO COMPROBANTE TRAMITADO"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        ' The service call takes the point of sale before the voucher type, the reverse of the
        ' order in this function's parameters.
        Try
            'LEVANTO LOS DATOS DEL WSFE
            objRespuesta = objWsAFIP.FECompUltimoAutorizado(objAutenticacion, intPtoVta, intCbteTipo)
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            oError.strErrOri = "WSFE_AFIP.FE_CompUltimoAutorizado()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "CONSULTA ULTIMO COMPROBANTE TRAMITADO"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        'SI NO EXISTE ERROR DEVUELVO EL RESULTADO SINO INFORMO EL ERROR
        If objRespuesta.Errors Is Nothing Then
            ' A success returns the raw response; the last authorized number is read from it by
            ' the caller.
            Return objRespuesta
        Else
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            oError.strErrOri = "WSFE_AFIP.FE_CompUltimoAutorizado()"
            oError.strErrDet = objRespuesta.Errors(0).Msg
            oError.intErrCod = objRespuesta.Errors(0).Code
            oError.strErrOper = "CONSULTA ULTIMO COMPROBANTE TRAMITADO"

            'DEVUELVO EL ERROR
            Return oError
        End If
    End Function

    'VERIFICA EL ESTADO DE LOS DIFERENTES SERVICIOS
    Function FE_Dummy()
        'DEFINO LAS VARIABLES
        Dim objWsAFIP As New WSFEv2.Service
        ' This instance is replaced by the result of the call below.
        Dim objRespuesta As New WSFEv2.DummyResponse
        objWsAFIP.Url = strWsUrl & "?op=FEDummy"

        ' The status check sends no credentials, so no CUIT check is needed before the call.
        Try
            'LEVANTO LOS DATOS DEL WSFE
            objRespuesta = objWsAFIP.FEDummy()
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            oError.strErrOri = "WSFE_AFIP.FE_Dummy()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "VERIFICACION DEL ESTADO DEL SERVICIO"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        ' Errors is not inspected here; any response that arrives without an exception is returned
        ' as is.
        Return objRespuesta
    End Function

    'CONSULTO LOS TIPOS DE COMPROBANTE
    Function FE_ParamGetTiposCbte(ByVal strToken As String, ByVal strSign As String, ByVal lngCuit As Long)

        'VALIDO LOS DATOS
        If lngCuit = Nothing Then
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE PARAMETROS"
            oError.strErrOri = "WSFE_AFIP.FE_ParamGetTiposCbte()"
            oError.strErrDet = "EL CAMPO CUIT NO FUE INFORMADO"
            oError.strErrOper = "CONSULTA PUNTOS DE VENTAS ASIGNADO"

            'DEVUELVO ERROR
            Return oError
        End If

        'DIMENSIONO LAS VARIABLES
        Dim objWsAFIP As New WSFEv2.Service
        ' This instance is replaced by the result of the service call below.
        Dim objRespuesta As New WSFEv2.CbteTipoResponse

        'DEFINO LA URL DEL METODO
        objWsAFIP.Url = strWsUrl & "?op=FEParamGetTiposCbte"

        'DEFINO LOS DATOS DE AUTENTICACION
        Dim objAutenticacion As New WSFEv2.FEAuthRequest

        Try
            'LE ASIGNO LOS DATOS DE AUTENTIFICACION
            objAutenticacion.Token = strToken
            objAutenticacion.Sign = strSign
            objAutenticacion.Cuit = lngCuit
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE INCIALIZACION DE ARGUMENTOS"
            oError.strErrOri = "WSFE_AFIP.FE_ParamGetTiposCbte()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "CONSULTA TIPOS DE COMPROBANTES"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        ' Any exception from the call is returned as a WsError instead of being thrown.
        Try
            'LEVANTO LOS DATOS DEL WSFE
            objRespuesta = objWsAFIP.FEParamGetTiposCbte(objAutenticacion)
        Catch ex As Exception
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            oError.strErrOri = "WSFE_AFIP.FE_ParamGetTiposCbte()"
            oError.strErrDet = ex.Message.ToUpper
            oError.strErrOper = "CONSULTA TIPOS DE COMPROBANTES"

            'DEVUELVO EL ERROR
            Return oError
        End Try

        'SI NO EXISTE ERROR DEVUELVO EL RESULTADO SINO INFORMO EL ERROR
        If objRespuesta.Errors Is Nothing Then
            ' A success returns the raw response with the voucher types for the caller to read.
            Return objRespuesta
        Else
            'DEFINO ERROR
            Dim oError As New WsError

            'LE INDICO LAS PROPIEDADES
            oError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            oError.strErrOri = "WSFE_AFIP.FE_ParamGetTiposCbte()"
            oError.strErrDet = objRespuesta.Errors(0).Msg
            ' The service error code is copied so the caller can tell service errors apart by
            ' number.
            oError.intErrCod = objRespuesta.Errors(0).Code
            oError.strErrOper = "CONSULTA TIPOS DE COMPROBANTES"

            'DEVUELVO EL ERROR
            Return oError
        End If
    End Function
End Class
