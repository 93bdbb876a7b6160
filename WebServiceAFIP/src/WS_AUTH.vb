Imports System
Imports System.Text
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization
Imports System.Xml

''' <summary>
''' Builds a login ticket request, signs it with the given certificate, sends it and reads back
''' token and sign. Returns a TicketResponse or a WsError.
''' </summary>
Public Class WS_AUTH
    Private _strWsUrl As String = "https://wsaa.afip.gov.ar/ws/services/LoginCms?wsdl"
    ''' <summary>
    ''' Written into the destination node, replacing the value in the request template.
    ''' </summary>
    Private _strDnAfip As String = "cn=wsaa,o=afip,c=ar,serialNumber=CUIT 33693450239"

    ' SOLICITA EL TICKET DE AUTORIZACION, SE PUEDEN LLEGAR A PRODUCIR 4 FALLAS ANTICIPADAS
    Public Function AUTH_Login(ByVal argOrigenDn As String, ByVal argServicio As String, ByVal argRutaCertX509Firmante As String) As Object

        'INICIALIZACION DE VARIABLES DE USO GENERAL
        Dim strSourceDn As String
        Dim strDestinationDn As String
        Dim intUniqueId As UInteger
        Dim datGenerationtime As DateTime
        Dim datExpirationTime As DateTime
        Dim strSign As String
        Dim strService As String
        Dim strToken As String

        'CONTROLES DE ENTRADA DE VALIDACION DE DATOS DE FUNCION
        If argServicio <> "wsfe" And argServicio <> "wsfex" Then
            Dim objWsError As New WsError
            objWsError.strErrDsc = "ERROR PARAMETRO SERVICIO"
            objWsError.strErrOri = "WS_AUTH.AUTH_Login()"
            objWsError.strErrDet = "EL SERVICIO " & argServicio & " NO SE ENCUENTRA CONTEMPLADO"
            objWsError.strErrOper = "LOGIN"
            Return objWsError

        End If 'CONTROLA EL SERVICIO A INVOCAR


#Region "CreacionLoginTicket"

        'CREACION DEL LOGIN TICKET, ES LO QUE SE FIRMA Y SE CODIFICA EN BASE 64 PARA USAR EN EL METODO WEB
        Dim oLTR As XmlDocument = Nothing
        Dim oLTS As XmlDocument = Nothing
        Dim strWsaaLtRes As String
        ' Template only; every header field and the service are filled in below, and the
        ' destination is overwritten.
        Dim strLoginTicketRequest As String = "<loginTicketRequest><header><source></source><destination>cn=wsaahomo,o=afip,c=ar,serialNumber=CUIT 33693450239</destination><uniqueId></uniqueId><generationTime></generationTime><expirationTime></expirationTime></header><service></service></loginTicketRequest>"
        Dim uniqueId As UInt32 = 0
        Dim cmsFirmadoBase64 As String

        'RUTA DEL CERTIFICADO X509 FIRMANTE
        Dim strRutaCert As String = argRutaCertX509Firmante

        'CREACION DEL LOGIN TICKET, A SER ENVIADO PARA LA AUTORIZACION DE ACCESO AL WEBSERVICE
        Try
            oLTR = New XmlDocument
            oLTR.LoadXml(strLoginTicketRequest)
            'CARGA DE LA INFORMACION BASE DEL ARCHIVO XML
            Dim oLTRsource As XmlNode = oLTR.SelectSingleNode("//source")
            Dim oLTRdestination As XmlNode = oLTR.SelectSingleNode("//destination")
            Dim oLTRuniqueId As XmlNode = oLTR.SelectSingleNode("//uniqueId")
            Dim oLTRgenerationTime As XmlNode = oLTR.SelectSingleNode("//generationTime")
            Dim oLTRexpirationTime As XmlNode = oLTR.SelectSingleNode("//expirationTime")
            Dim oLTRservice As XmlNode = oLTR.SelectSingleNode("//service")
            ' Example: at 12:00:00 local time, generation is 11:50:00 and expiration 12:10:00,
            ' written in the sortable "s" format with no offset.
            oLTRgenerationTime.InnerText = DateTime.Now.AddMinutes(-10).ToString("s") 'TIEMPO DE GENERACION DEL TICKET
            oLTRexpirationTime.InnerText = DateTime.Now.AddMinutes(+10).ToString("s") 'TIEMPO DE EXPIRACION DEL TICKET, 20 MINUTOS DE VALIDEZ
            oLTRsource.InnerText = argOrigenDn 'NOMBRE DEL ORIGEN, RECIBIDO COMO ARGUMENTO
            oLTRdestination.InnerText = _strDnAfip 'NOMBRE ACCESIBLE DE COMPUTADORA DE AFIP, A DONDE DEVUELVE EL OBJETO USO 
            ' uniqueId is a local that starts at 0 on each call, so every request carries 0.
            oLTRuniqueId.InnerText = uniqueId 'NUMERO ASOCIADO AL TICKET DE AUTORIZACION PARA IDENTIFICACION MEDIANTE AFIP
            oLTRservice.InnerText = argServicio 'CODIGO CORRESPONDIENTE DEL SERVICIO
            strService = argServicio
            uniqueId += 1 'INCREMENTO DEL VALOR DE USO INTERNO
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "ERROR GENERACION LOGIN TICKET REQUEST"
            objWsError.strErrOri = "WS_AUTH.AUTH_Login()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "LOGIN"
            Return objWsError
        End Try

        'CODIFICACION DEL OBJETO LOGIN TICKET PARA SER ENVIADO
        'Este archivo XML de requerimiento debe ser firmado digitalmente y codificado en BASE64, la firma se realiza con CertificateX509
        Try
            Dim x509Cert1 As X509Certificate2 = CertificateX509.ObtenerCertificadoArchivo(strRutaCert) 'OBTENCION DEL ARCHIVO X509
            Dim objEncoding As System.Text.Encoding = System.Text.UTF8Encoding.UTF8 'CARGA LA DE CODIFICACION EN UTF8
            ' The signature covers OuterXml as UTF-8 bytes at this point, so any change to the
            ' document after this line would not be signed.
            Dim codigoPrincipal() As Byte = objEncoding.GetBytes(oLTR.OuterXml) 'REALIZA LA CODIFICACION
            Dim codigoFirmado() As Byte = CertificateX509.GenerarFirma(codigoPrincipal, x509Cert1)  'RREALIZA LA FIRMA DEL LOGIN TICKET
            ' loginCms takes a string, so the signed bytes are sent as base64.
            cmsFirmadoBase64 = Convert.ToBase64String(codigoFirmado) 'LO CONVIERTE A BASE 64
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "ERROR AL APLICAR FIRMA DIGITAL"
            objWsError.strErrOri = "WS_AUTH.AUTH_Login()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "LOGIN"
            Return objWsError
        End Try

        'ENVIO DEL OBJETO LOGIN TICKET HACIA LA AFIP 
        Try
            Dim objLoginCms As New WebServiceAFIP.WSAA.LoginCMSService()
            ' The constructor has already set the URL from settings; this assignment has to follow
            ' it so that _strWsUrl is the endpoint used.
            objLoginCms.Url = _strWsUrl
            strWsaaLtRes = objLoginCms.loginCms(cmsFirmadoBase64)
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "ERROR CONEXION WSAA"
            objWsError.strErrOri = "WS_AUTH.AUTH_Login()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "LOGIN"
            Return objWsError
        End Try


#End Region

#Region "LecturaLoginTicketResponse"
        'LECTURA DEL LOGIN TICKET QUE SE OBTIENE DESDE AFIP, NO DEBERIA PRODUCIR ERRORES
        Try
            oLTS = New XmlDocument
            oLTS.LoadXml(strWsaaLtRes)
            ' Any missing node raises a null reference that is caught below; dates are parsed with
            ' the current culture.
            strSourceDn = oLTS.SelectSingleNode("//source").InnerText
            strDestinationDn = oLTS.SelectSingleNode("//destination").InnerText
            intUniqueId = UInteger.Parse(oLTS.SelectSingleNode("//uniqueId").InnerText)
            datGenerationtime = DateTime.Parse(oLTS.SelectSingleNode("//generationTime").InnerText)
            datExpirationTime = DateTime.Parse(oLTS.SelectSingleNode("//expirationTime").InnerText)
            strSign = oLTS.SelectSingleNode("//sign").InnerText
            strToken = oLTS.SelectSingleNode("//token").InnerText
        Catch ex As Exception
            Dim objWsError As New WsError
            objWsError.strErrDsc = "ERROR LECTURA LOGIN TICKET RESPONSE"
            objWsError.strErrOri = "WS_AUTH.AUTH_Login()"
            objWsError.strErrDet = ex.Message.ToUpper
            objWsError.strErrOper = "LOGIN"
            Return objWsError
        End Try
#End Region

        Dim objTR As New TicketResponse
        With objTR
            .intTRid = intUniqueId
            .strTRSing = strSign
            .strTRToken = strToken
            ' Date and time are stored as separate strings; "HH" is 24-hour, so 2 p.m. becomes
            ' "14".
            .strTRGenDate = datGenerationtime.ToString("yyyy-MM-dd")
            .strTRGenTime = datGenerationtime.ToString("HH:mm:ss")
            .strTRExpDate = datExpirationTime.ToString("yyyy-MM-dd")
            .strTRExpTime = datExpirationTime.ToString("HH:mm:ss")

        End With

        Return objTR

    End Function


End Class
