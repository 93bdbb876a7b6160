' Wraps the WSFEX SOAP client proxy so that each remote operation follows one pattern. Every
' function builds a fresh WSFEX.Service and points its Url at strWsUrl plus an operation query
' string. All but FEX_Dummy also fill an auth object from token, sign and a numeric CUIT before
' calling the remote method. Each function returns Object: the typed response on success, or a
' WsError that records the failing step and operation, so callers must test the runtime type.
' FEX_Autorize is the only function that assembles a full voucher (header, required items,
' optional associated vouchers and permits) before sending. The base URL is the only state kept
' between calls.
Imports System
Imports System.IO.File
Imports System.Security.Cryptography.X509Certificates
Imports WebServiceAFIP.WSFEX
Public Class WSFEX_AFIP
    ''' <summary>
    ''' Default base endpoint. Each function appends its own "?op-..." suffix to it, so this must
    ''' stay a bare service address with no query string.
    ''' </summary>
    Private _strWsUrl As String = "https://servicios1.afip.gov.ar/wsfex/service.asmx"

    ''' <summary>
    ''' Read afresh by every function when it builds its client, so a change here affects the next
    ''' call only; calls already running keep the address they were given.
    ''' </summary>
    Public Property strWsUrl() As String
        Get
            Return _strWsUrl
        End Get
        Set(ByVal Value As String)
            _strWsUrl = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds a ClsFEXRequest from the header arguments and the three lists, then sends it with the
    ''' credentials. Steps run in a fixed order: header, items, associated vouchers, permits, remote
    ''' call. The first failing step returns a WsError at once, so no request is sent for a partly
    ''' built voucher. The return value is either the FEXResponseAuthorize or a WsError, never
    ''' Nothing.
    ''' </summary>
    Public Function FEX_Autorize(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String, ByVal cmpIdReq As Long, ByVal cmpTipo As Short, ByVal cmpFecha As String, _
                                 ByVal cmpPtoVta As Short, ByVal cmpNro As Long, ByVal cmpTipoExp As Integer, ByVal cmpPer_ex As String, ByVal cmpDest As Double, _
                                 ByVal cmpCli As String, ByVal cmpCliCuitPais As Long, ByVal cmpCliDom As String, ByVal cmpIdImp As String, ByVal cmpMonId As String, _
                                 ByVal cmpMonCtz As Double, ByVal cmpObsCom As String, ByVal cmpImpTotal As Double, ByVal cmpObs As String, ByVal cmpFrmPago As String, _
                                 ByVal cmpInco As String, ByVal cmpIncoDs As String, ByVal cmpIdioma As String, _
                                 ByVal iPermisos As System.Collections.Generic.IList(Of WSFEX.Permiso), ByVal iCmpAsoc As System.Collections.Generic.IList(Of WSFEX.Cmp_asoc), ByVal iItems As System.Collections.Generic.IList(Of WSFEX.Item)) As Object 'retorna un objeto FEXResponseAuthorize

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponseAuthorize
        ' The operation suffix is added to the configured base, e.g. a base ending in
        ' "service.asmx" becomes "service.asmx?op-FEXAuthorize".
        WsClient.Url = Me.strWsUrl + "?op-FEXAuthorize"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest
        Dim CmpRequest As New WSFEX.ClsFEXRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'ENCABEZADO DEL COMPROBANTE

        Try
            ' Every header conversion runs inside this single Try, so an overflow or a bad cast in
            ' any field turns into one WsError that names the voucher by point of sale and number.
            CmpRequest.Id = cmpIdReq
            CmpRequest.Tipo_cbte = cmpTipo 'TIPO DE COMPROBANTE
            ' A Nothing date leaves Fecha_cbte unset rather than assigning Nothing explicitly.
            If cmpFecha IsNot Nothing Then CmpRequest.Fecha_cbte = cmpFecha
            CmpRequest.Punto_vta = cmpPtoVta
            CmpRequest.Cbte_nro = cmpNro
            ' CShort throws OverflowException for values outside -32768..32767, and the Catch
            ' below turns that into a header WsError.
            CmpRequest.Tipo_expo = CShort(cmpTipoExp)
            CmpRequest.Permiso_existente = cmpPer_ex
            ' CShort rounds a Double to the nearest integer, with halves going to the even
            ' neighbour, e.g. 2.5 becomes 2 and 3.5 becomes 4. Values outside the Short range
            ' throw.
            CmpRequest.Dst_cmp = CShort(cmpDest)
            CmpRequest.Cliente = cmpCli
            ' A zero country CUIT is treated as absent, and the field keeps the default it had
            ' when ClsFEXRequest was created.
            If Not cmpCliCuitPais = 0 Then CmpRequest.Cuit_pais_cliente = cmpCliCuitPais
            CmpRequest.Domicilio_cliente = cmpCliDom
            ' As with the date, a Nothing tax id is simply not assigned.
            If cmpIdImp IsNot Nothing Then CmpRequest.Id_impositivo = cmpIdImp
            CmpRequest.Moneda_Id = cmpMonId
            CmpRequest.Moneda_ctz = cmpMonCtz
            CmpRequest.Obs_comerciales = cmpObsCom
            CmpRequest.Imp_total = cmpImpTotal
            CmpRequest.Obs = cmpObs
            CmpRequest.Forma_pago = cmpFrmPago
            CmpRequest.Incoterms = cmpInco
            CmpRequest.Incoterms_Ds = cmpIncoDs
            ' The language arrives as text and CShort parses it, e.g. "1" becomes 1. Non-numeric
            ' text throws InvalidCastException and lands in the Catch below.
            CmpRequest.Idioma_cbte = CShort(cmpIdioma)
        Catch ex As Exception
            ' WsError carries a description (strErrDsc), the origin method (strErrOri), a detail
            ' line (strErrDet) and the operation name (strErrOper). intErrCod is set only when the
            ' service itself reports an error code.
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE INICIALIZACION ENCABEZADO COMPROBANTE"
            WsError.strErrOri = "WSFEX_AFIP.FEX_Autorize()"
            ' The exception message is upper-cased to match the upper-case text used in all error
            ' messages here.
            WsError.strErrDet = "COMPROBANTE: " & cmpPtoVta.ToString & "-" & cmpNro.ToString & vbNewLine & ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION CAE"
            Return WsError
        End Try

        ' Items are mandatory. A Nothing list goes to the Else branch and returns a WsError, while
        ' the lists of associated vouchers and permits further down are optional.
        If iItems IsNot Nothing Then

            Dim i As Integer = 0
            ' The array is sized from Count, so Count 3 gives indexes 0..2. An empty list gives
            ' upper bound -1, a zero-length array, and the loop below does nothing.
            ReDim Preserve CmpRequest.Items(iItems.Count - 1)

            ' i tracks the array slot separately from the For Each, and it advances only after an
            ' item copies successfully; any failure returns before i changes.
            For Each itm As Item In iItems
                Try
                    ' Each slot gets a new Item and fields are copied one by one, so the request
                    ' never shares Item instances with the caller's list.
                    CmpRequest.Items(i) = New Item
                    ' A Nothing product code is skipped and the new Item keeps its default.
                    If itm.Pro_codigo IsNot Nothing Then CmpRequest.Items(i).Pro_codigo = itm.Pro_codigo 'CODIGO DE PRODUCTO
                    CmpRequest.Items(i).Pro_ds = itm.Pro_ds 'DESCRIPCION DEL PRODUCTO
                    ' Quantity and unit price are copied only when nonzero. A zero leaves the
                    ' default of the freshly created Item in place.
                    If Not itm.Pro_qty = 0 Then CmpRequest.Items(i).Pro_qty = itm.Pro_qty 'CANTIDAD
                    CmpRequest.Items(i).Pro_umed = itm.Pro_umed 'UNIDAD DE MEDIDA
                    If Not itm.Pro_precio_uni = 0 Then CmpRequest.Items(i).Pro_precio_uni = itm.Pro_precio_uni 'PRECIO UNITARIO
                    CmpRequest.Items(i).Pro_total_item = itm.Pro_total_item 'IMPORTE TOTAL POR ITEM

                Catch ex As Exception
                    Dim WsError As New WsError
                    WsError.strErrDsc = "INCONVENIENTE INICIALIZACION ITEMS"
                    WsError.strErrOri = "WSFEX_AFIP.FEX_Autorize()"
                    ' The ?. operator keeps a Nothing list entry from raising a second exception
                    ' while this detail text is built; that part of the message is then just
                    ' empty.
                    WsError.strErrDet = "COMPROBANTE NRO. : " & CmpRequest.Punto_vta.ToString & "-" & CmpRequest.Cbte_nro.ToString & vbNewLine & "ITEM: " & itm?.Pro_ds.ToString & vbNewLine & ex.Message.ToUpper
                    WsError.strErrOper = "OBTENCION CAE"
                    Return WsError
                End Try
                ' Advanced only after the Try completes, so slot i always matches the position of
                ' itm in the list.
                i += 1
            Next
        Else
            ' Reached only when iItems is Nothing. An empty but non-Nothing list passes the check
            ' above and sends a request with zero items.
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE INICIALIZACION ITEMS"
            WsError.strErrOri = "WSFEX_AFIP.FEX_Autorize()"
            ' The header was filled before this point, so Punto_vta and Cbte_nro already hold the
            ' values given for this voucher.
            WsError.strErrDet = "NO EXISTEN ITEMS ASOCIADOS AL COMPROBANTE: " & CmpRequest.Punto_vta.ToString & "-" & CmpRequest.Cbte_nro.ToString
            WsError.strErrOper = "OBTENCION CAE"
            Return WsError
        End If

        ' Associated vouchers are optional. When the list is Nothing, Cmps_asoc is left as the
        ' request had it.
        If iCmpAsoc IsNot Nothing Then
            Dim i As Integer = 0
            ' Sized with the same Count - 1 rule as the items, e.g. two entries give indexes 0 and
            ' 1.
            ReDim Preserve CmpRequest.Cmps_asoc(iCmpAsoc.Count - 1)

            For Each cpsAsoc As Cmp_asoc In iCmpAsoc
                Try
                    ' Only type, point of sale and number are copied into each new Cmp_asoc; other
                    ' members of the caller's entries do not reach the request.
                    CmpRequest.Cmps_asoc(i) = New Cmp_asoc
                    CmpRequest.Cmps_asoc(i).CBte_tipo = cpsAsoc.CBte_tipo   'TIPO DE COMPROBANTE
                    CmpRequest.Cmps_asoc(i).Cbte_punto_vta = cpsAsoc.Cbte_punto_vta 'PUNTO DE VENTA
                    CmpRequest.Cmps_asoc(i).Cbte_nro = cpsAsoc.Cbte_nro 'NRO. DE COMPROBANTE
                Catch ex As Exception
                    Dim WsError As New WsError
                    WsError.strErrDsc = "INCONVENIENTE INICIALIZACION COMPROBANTES ASOCIADOS"
                    WsError.strErrOri = "WSFEX_AFIP.FEX_Autorize()"
                    ' Each ?. yields Nothing instead of throwing when the entry is Nothing, so the
                    ' error text can still be built and the function returns normally.
                    WsError.strErrDet = "COMPROBANTE NRO. : " & CmpRequest.Punto_vta.ToString & "-" & CmpRequest.Cbte_nro.ToString & vbNewLine & "TIPO COMP. ASOC.: " & cpsAsoc?.CBte_tipo.ToString & vbNewLine & "PUNTO DE VENTA COMP. ASOC.: " & cpsAsoc?.Cbte_punto_vta.ToString _
                        & vbNewLine & "NRO. COMP. ASOC.: " & cpsAsoc?.Cbte_nro.ToString & vbNewLine & ex.Message.ToUpper
                    WsError.strErrOper = "OBTENCION CAE"
                    Return WsError
                End Try
                ' As with the items, the index moves only after a successful copy.
                i += 1
            Next
        End If

        ' Permits are optional too. A Nothing list leaves Permisos untouched.
        If iPermisos IsNot Nothing Then
            Dim i As Integer = 0
            ' Count 1 gives a single-slot array (index 0). Count 0 gives an empty array.
            ReDim Preserve CmpRequest.Permisos(iPermisos.Count - 1)

            For Each prmsos As Permiso In iPermisos
                Try
                    ' Only the permit id and the destination are copied into each new Permiso.
                    CmpRequest.Permisos(i) = New Permiso
                    CmpRequest.Permisos(i).Id_permiso = prmsos.Id_permiso
                    CmpRequest.Permisos(i).Dst_merc = prmsos.Dst_merc
                Catch ex As Exception
                    Dim WsError As New WsError
                    WsError.strErrDsc = "INCONVENIENTE INICIALIZACION PERMISOS"
                    WsError.strErrOri = "WSFEX_AFIP.FEX_Autorize()"
                    ' The detail here gives the permit fields but not the voucher number, unlike
                    ' the item and associated-voucher messages.
                    WsError.strErrDet = "ID PERMISO: " & prmsos?.Id_permiso.ToString & vbNewLine & "PERMISO " & prmsos?.Dst_merc.ToString & vbNewLine & ex.Message.ToUpper
                    WsError.strErrOper = "OBTENCION CAE"
                    Return WsError
                End Try
                i += 1
            Next
        End If

        'SOLICITUD DEL MÉTODO
        Try
            ' Reached only when every earlier step succeeded. Network, SOAP and serialization
            ' exceptions are caught below and become WsError values.
            WsResult = WsClient.FEXAuthorize(authRequest, CmpRequest)

        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_Autorize()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION CAE"
            Return WsError
        End Try

        ' A reply that arrives is still checked: ErrCode 0 means success and the typed response is
        ' returned. Any other code becomes a WsError that keeps the code in intErrCod and the
        ' service message in the detail.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_Autorize()"
            ' Point of sale and number are zero-padded for display, e.g. 3 and 45 become
            ' "0003-00000045". Values longer than the pad width are kept whole.
            WsError.strErrDet = "COMPROBANTE NRO.: " & cmpPtoVta.ToString.PadLeft(4, "0"c) & "-" & cmpNro.ToString.PadLeft(8, "0"c) & vbNewLine & WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION CAE"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Sends no credentials and does not inspect any error block in the reply. Any DummyResponse
    ''' that arrives is returned as is, and only a transport exception becomes a WsError.
    ''' </summary>
    Public Function FEX_Dummy() As Object 'retorna DummyResponse
        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.DummyResponse
        ' Same URL pattern as every other function: configured base plus the operation suffix.
        WsClient.Url = Me.strWsUrl + "?op-FEXDummy"

        'SOLICITUD DEL MÉTODO
        Try
            WsResult = WsClient.FEXDummy
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_Dummy()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "VERIFICACION DEL ESTADO DEL SERVICIO"
            Return WsError
        End Try

        Return WsResult
    End Function
    ''' <summary>
    ''' Checks a permit id against a destination code. Both values go to the service unchanged, with
    ''' no local validation.
    ''' </summary>
    Public Function FEX_CheckPermiso(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String, ByVal strIdPer As String, ByVal intDstMerc As Integer) As Object 'retorna FEXResponse_CheckPermiso

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_CheckPermiso
        WsClient.Url = Me.strWsUrl + "?op-FEXCheck_Permiso"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            WsResult = WsClient.FEXCheck_Permiso(authRequest, strIdPer, intDstMerc)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_CheckPermiso()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION DE PERMISO PAIS"
            Return WsError
        End Try

        ' Same success rule as the other calls: only ErrCode 0 returns the typed response.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_CheckPermiso()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION DE PERMISO PAIS"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Returns the last request id the service has recorded for this CUIT. A caller can base the
    ''' next FEX_Autorize cmpIdReq on it.
    ''' </summary>
    Public Function FEX_GetLastId(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object 'devuelve FEXResponse_LastID

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_LastID
        WsClient.Url = Me.strWsUrl + "?op-FEXGetLastID"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' The only argument is the auth object; the reply carries both the id and the FEXErr
            ' block checked below.
            WsResult = WsClient.FEXGetLast_ID(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetLastId()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION DEL ULTIMO NUMERO DE ID REQUEST"
            Return WsError
        End Try

        ' A nonzero code is copied into intErrCod so callers can react to specific service errors.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetLastId()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION DEL ULTIMO NUMERO DE ID REQUEST"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches the currency reference table. Like the other parameter queries it takes only
    ''' credentials and shares the same two-stage error handling.
    ''' </summary>
    Public Function FEX_GetPARAM_Mon(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_Mon
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_MON"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' Transport failures are caught here; errors the service reports come back inside the
            ' reply and are handled below.
            WsResult = WsClient.FEXGetPARAM_MON(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Mon()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS MONEDAS"
            Return WsError
        End Try

        ' ErrCode 0 is the only success value this function accepts.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Mon()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS MONEDAS"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches the units-of-measure table, which is the source for item Pro_umed values passed to
    ''' FEX_Autorize.
    ''' </summary>
    Public Function FEX_GetPARAM_Umed(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_Umed
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_Umed"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' Same call-and-check sequence as the currency query, with this operation's own error
            ' labels.
            WsResult = WsClient.FEXGetPARAM_UMed(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Umed()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS UNIDADES DE MEDIDA"
            Return WsError
        End Try

        ' Errors reported by the service carry its own message as the detail, without a voucher
        ' reference.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Umed()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS UNIDADES DE MEDIDA"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches the language table. FEX_Autorize parses its cmpIdioma argument with CShort, so those
    ''' codes must be numeric text.
    ''' </summary>
    Public Function FEX_GetPARAM_Idiomas(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_Idi
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_Idiomas"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' Only credentials are sent; the reply holds the list and its error block.
            WsResult = WsClient.FEXGetPARAM_Idiomas(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Idiomas()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS IDIOMAS"
            Return WsError
        End Try

        ' Success or failure is decided only by FEXErr.ErrCode.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Idiomas()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS IDIOMAS"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches export-type codes. FEX_Autorize narrows its cmpTipoExp argument to Short.
    ''' </summary>
    Public Function FEX_GetPARAM_TipoExpo(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_Tex
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_Tipo_Expo"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' Exceptions here mean no usable reply, and they are reported with the "SOLICITUD
            ' METODO" description.
            WsResult = WsClient.FEXGetPARAM_Tipo_Expo(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_TipoExpo()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS TIPO DE EXPORTACION"
            Return WsError
        End Try

        ' Service-side failures use the "DEVOLUCION METODO" description, which separates them from
        ' transport failures.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_TipoExpo()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS TIPO DE EXPORTACION"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches voucher-type codes, used as cmpTipo and Tipo_cbte in the other calls.
    ''' </summary>
    Public Function FEX_GetPARAM_TipoCbte(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_Tipo_Cbte
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_Tipo_cote"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' The proxy method is chosen by the call itself, not by the URL suffix set above.
            WsResult = WsClient.FEXGetPARAM_Tipo_Cbte(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_TipoCbte()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS TIPO DE COMPROBANTE"
            Return WsError
        End Try

        ' Same rule: only ErrCode 0 returns the typed response.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_TipoCbte()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS TIPO DE COMPROBANTE"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches the country CUIT reference list, which is the source for cmpCliCuitPais in
    ''' FEX_Autorize.
    ''' </summary>
    Public Function FEX_GetPARAM_DSTCuit(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_DST_cuit
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_DST_CUIT"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' Credentials only; no filter arguments are sent.
            WsResult = WsClient.FEXGetPARAM_DST_CUIT(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_DSTCuit()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS CUIT PAIS"
            Return WsError
        End Try

        ' Nonzero codes are kept in intErrCod along with the service message.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_DSTCuit()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS CUIT PAIS"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches destination countries. FEX_Autorize rounds its Double cmpDest to a Short value.
    ''' </summary>
    Public Function FEX_GetPARAM_DSTPais(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_DST_pais
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_DST_Pais"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' Transport exceptions become a WsError labelled with this operation.
            WsResult = WsClient.FEXGetPARAM_DST_pais(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_DSTPais()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS PAIS"
            Return WsError
        End Try

        ' Success returns FEXResponse_DST_pais unchanged.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_DSTPais()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS PAIS"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches the points of sale that can be used for these vouchers.
    ''' </summary>
    Public Function FEX_GetPARAM_PtoVenta(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_PtoVenta
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_PtoVenta"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' The reply is returned untouched on success, so callers read the list directly from
            ' it.
            WsResult = WsClient.FEXGetPARAM_PtoVenta(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_PtoVenta()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS PUNTOS DE VENTA"
            Return WsError
        End Try

        ' ErrCode 0 is the only success value.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_PtoVenta()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS PUNTOS DE VENTA"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Fetches Incoterms codes, used for cmpInco in FEX_Autorize.
    ''' </summary>
    Public Function FEX_GetPARAM_Incoterms(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_Inc
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_Incoterms"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' Same two-stage error handling as every other parameter query.
            WsResult = WsClient.FEXGetPARAM_Incoterms(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Incoterms()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION REFERENCIAS INCOTERMS"
            Return WsError
        End Try

        ' Nonzero codes become a WsError with the service message.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Incoterms()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION REFERENCIAS INCOTERMS"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' The only parameter query that takes an argument besides credentials: the currency id is sent
    ''' unchanged to look up its exchange rate.
    ''' </summary>
    Public Function FEX_GetPARAM_Ctz(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String, ByVal strMonId As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponse_Ctz
        WsClient.Url = Me.strWsUrl + "?op-FEXGetPARAM_Ctz"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'SOLICITUD DEL MÉTODO
        Try
            ' strMonId is not validated locally; a Nothing or unknown id is left for the service
            ' to reject through FEXErr.
            WsResult = WsClient.FEXGetPARAM_Ctz(authRequest, strMonId)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Ctz()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION COTIZACION DE MONEDA"
            Return WsError
        End Try

        ' Success returns the rate reply so the caller can read the quotation.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetPARAM_Ctz()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION COTIZACION DE MONEDA"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Unlike the other calls, this one sends ClsFEX_LastCMP, which carries credentials together
    ''' with the point of sale and voucher type.
    ''' </summary>
    Public Function FEX_GetLast_CMP(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String, ByVal strPtoVta As String, ByVal strTipoComp As String) As Object 'retorna FEXResponseLast_CMP

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXResponseLast_CMP
        WsClient.Url = Me.strWsUrl + "?op-FEXGetLast_CMP"
        ' This one object serves as both the credentials and the query for the call.
        Dim authRequest As New WSFEX.ClsFEX_LastCMP

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign
        ' Val reads leading digits and ignores the rest, e.g. "12abc" gives 12 and "" gives 0.
        ' Convert.ToInt16 then rounds the Double. These conversions sit outside any Try, so an
        ' overflow throws to the caller.
        authRequest.Pto_venta = Convert.ToInt16(Val(strPtoVta))
        authRequest.Tipo_cbte = Convert.ToInt16(Val(strTipoComp))

        'SOLICITUD DEL MÉTODO
        Try
            ' The reply names the last authorized number for this point of sale and type, so the
            ' next voucher would usually take that number plus one.
            WsResult = WsClient.FEXGetLast_CMP(authRequest)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetLast_CMP()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "OBTENCION ULTIMO COMPROBANTE AUTORIZADO"
            Return WsError
        End Try

        ' ErrCode 0 returns FEXResponseLast_CMP; anything else becomes a WsError.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetLast_CMP()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "OBTENCION ULTIMO COMPROBANTE AUTORIZADO"
            Return WsError
        End If

    End Function
    ''' <summary>
    ''' Retrieves one authorized voucher, identified by type, point of sale and number, all passed
    ''' as text.
    ''' </summary>
    Public Function FEX_GetCMP(ByVal strToken As String, ByVal strSign As String, ByVal strCuit As String, ByVal strPtoVta As String, ByVal strTipoComp As String, ByVal strCompNro As String) As Object

        Dim WsClient As New WSFEX.Service
        Dim WsResult As New WSFEX.FEXGetCMPResponse
        WsClient.Url = Me.strWsUrl + "?op-FEXGetCMP"
        Dim authRequest As New WSFEX.ClsFEXAuthRequest
        ' This query object goes alongside the standard credentials, unlike FEX_GetLast_CMP, which
        ' merges them into one object.
        Dim Cmp As New WSFEX.ClsFEXGetCMP

        'DATOS DE AUTENTICACIÓN
        authRequest.Cuit = Convert.ToInt64(strCuit)
        authRequest.Token = strToken
        authRequest.Sign = strSign

        'INICIALIZACION PARAMETROS COMPROBANTE
        Try
            ' Unlike the Val parsing in FEX_GetLast_CMP, Convert here rejects any non-numeric
            ' text. Such failures are caught below and reported as a WsError.
            Cmp.Cbte_nro = Convert.ToInt64(strCompNro)
            Cmp.Punto_vta = Convert.ToInt16(strPtoVta)
            Cmp.Tipo_cbte = Convert.ToInt16(strTipoComp)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE INICIALIZACION DATOS COMPROBANTE"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetCMP()"
            ' The detail is built from the raw strings, because one of the conversions may have
            ' failed, e.g. "TIPO DE COMPROBANTE: 19 NRO. DE COMPROBANTE: 3-45".
            WsError.strErrDet = "TIPO DE COMPROBANTE: " & strTipoComp & " NRO. DE COMPROBANTE: " & strPtoVta & "-" & strCompNro & vbNewLine & ex.Message.ToUpper
            WsError.strErrOper = "RECUPERA COMPROBANTE"
            Return WsError
        End Try

        'SOLICITUD DEL MÉTODO
        Try
            ' Reached only when all three numbers parsed. Transport failures become a separate
            ' WsError.
            WsResult = WsClient.FEXGetCMP(authRequest, Cmp)
        Catch ex As Exception
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE SOLICITUD METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetCMP()"
            WsError.strErrDet = ex.Message.ToUpper
            WsError.strErrOper = "RECUPERA COMPROBANTE"
            Return WsError
        End Try

        ' On success the FEXGetCMPResponse is returned for the caller to read; otherwise the
        ' service code and message go into the WsError.
        If WsResult.FEXErr.ErrCode = 0 Then
            Return WsResult
        Else
            Dim WsError As New WsError
            WsError.strErrDsc = "INCONVENIENTE DEVOLUCION METODO"
            WsError.strErrOri = "WSFEX_AFIP.FEX_GetCMP()"
            WsError.strErrDet = WsResult.FEXErr.ErrMsg
            WsError.intErrCod = WsResult.FEXErr.ErrCode
            WsError.strErrOper = "RECUPERA COMPROBANTE"
            Return WsError
        End If

    End Function

End Class
