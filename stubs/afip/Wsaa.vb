' Stand-in for AFIP's WSAA (wsaa.afip.gov.ar/ws/services/LoginCms): loginCms checks the signed
' login ticket request and issues a ticket. The token is base64 of the ticket's data and the sign the
' stand-in's RSA signature of the token (server.key), so tickets stay valid across a restart.
Imports <xmlns:wsaa="http://wsaa.view.sua.dvadac.desein.afip.gov">

Module Wsaa
    Private ReadOnly Ca As X509Certificate2 = X509CertificateLoader.LoadCertificateFromFile("ca.crt")
    Private ReadOnly Clave As RSA = Crear()
    Private Const Fuente = "CN=wsaa, O=AFIP, C=AR, SERIALNUMBER=CUIT 33693450239"

    Private Function Crear() As RSA
        Dim r = RSA.Create()
        r.ImportFromPem(File.ReadAllText("server.key"))
        Return r
    End Function

    Function Atender(op As XElement) As XElement
        If op.Name.LocalName <> "loginCms" Then Throw New Falla("soap:Client", "Operacion inexistente")
        Dim cms As Byte() = Nothing
        Try
            cms = Convert.FromBase64String(Txt(op, "in0"))
        Catch
        End Try
        If cms Is Nothing OrElse cms.Length = 0 Then Throw New Falla("ns1:cms.bad.base64", "No se puede decodificar el BASE64")
        Dim firmado As New SignedCms()
        Try
            firmado.Decode(cms)
        Catch
            Throw New Falla("ns1:cms.bad", "El CMS no es valido")
        End Try
        Dim cert = firmado.SignerInfos.Cast(Of SignerInfo)().FirstOrDefault()?.Certificate
        If cert Is Nothing Then Throw New Falla("ns1:cms.cert.notFound", "No se ha encontrado certificado de firmador")
        Try
            firmado.CheckSignature(True)
            If firmado.ContentInfo.Content.Length = 0 Then Throw New CryptographicException()
        Catch
            Throw New Falla("ns1:cms.sign.invalid", "Firma inválida o algoritmo no soportado")
        End Try
        Dim cadena As New X509Chain()
        cadena.ChainPolicy.TrustMode = X509ChainTrustMode.CustomRootTrust
        cadena.ChainPolicy.CustomTrustStore.Add(Ca)
        cadena.ChainPolicy.RevocationMode = X509RevocationMode.NoCheck
        If Not cadena.Build(cert) Then Throw New Falla("ns1:cms.cert.untrusted", "Certificado no emitido por AC de confianza")
        Dim tra As XElement = Nothing
        Try
            tra = XElement.Parse(Encoding.UTF8.GetString(firmado.ContentInfo.Content).TrimStart(ChrW(&HFEFF)))
        Catch
        End Try
        Dim servicio = Txt(tra, "service")
        ' Only the root name, uniqueId and service are checked here; generationTime and
        ' expirationTime are never read. AFIP's WSAA rejects a request whose times are out of
        ' range.
        If tra?.Name.LocalName <> "loginTicketRequest" OrElse Txt(Hijo(tra, "header"), "uniqueId") Is Nothing OrElse servicio Is Nothing Then
            Throw New Falla("ns1:xml.bad", "No se ha podido interpretar el XML contra el SCHEMA")
        End If
        ' Only wsfe and wsfex are known here, whereas AFIP's WSAA accepts many other service
        ' names.
        If servicio <> "wsfe" AndAlso servicio <> "wsfex" Then Throw New Falla("ns1:wsn.notFound", "Servicio informado inexistente")

        ' A new ticket is issued on every call. AFIP's WSAA refuses a new login for a service
        ' while a ticket it issued earlier to the same certificate is still valid.
        Dim desde = DateTimeOffset.Now, hasta = desde.AddHours(12), id = CUInt(Random.Shared.Next())
        Dim cuit = RegularExpressions.Regex.Match(cert.Subject, "CUIT (\d+)").Groups.Item(1).Value
        Dim sso = <sso version="2.0">
                      <id src=<%= Fuente %> dst=<%= "CN=" & servicio & ", O=AFIP, C=AR" %> unique_id=<%= id %>
                          gen_time=<%= desde.ToUnixTimeSeconds() %> exp_time=<%= hasta.ToUnixTimeSeconds() %>/>
                      <operation type="login" value="granted">
                          <login entity="33693450239" service=<%= servicio %> uid=<%= cert.Subject %> authmethod="cms" regmethod="22">
                              <relations><relation key=<%= cuit %> reltype="4"/></relations>
                          </login>
                      </operation>
                  </sso>
        Dim token = Convert.ToBase64String(Encoding.UTF8.GetBytes(sso.ToString(SaveOptions.DisableFormatting)))
        Dim sign = Convert.ToBase64String(Clave.SignData(Encoding.ASCII.GetBytes(token), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1))
        Dim ta = <loginTicketResponse version="1">
                     <header>
                         <source><%= Fuente %></source>
                         <destination><%= cert.Subject %></destination>
                         <uniqueId><%= id %></uniqueId>
                         <generationTime><%= desde.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz") %></generationTime>
                         <expirationTime><%= hasta.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz") %></expirationTime>
                     </header>
                     <credentials><token><%= token %></token><sign><%= sign %></sign></credentials>
                 </loginTicketResponse>
        Return <wsaa:loginCmsResponse><wsaa:loginCmsReturn><%= "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & ta.ToString() %></wsaa:loginCmsReturn></wsaa:loginCmsResponse>
    End Function

    ' Checks an Auth element against the tickets issued: 0 when valid, 1 when the token or sign is
    ' not one issued for this service or has expired, 2 when the CUIT is not the ticket's.
    Function Validar(auth As XElement, servicio As String) As (Codigo As Integer, Texto As String)
        Dim token = Txt(auth, "Token"), login As XElement, vence As Long
        Try
            If Not Clave.VerifyData(Encoding.ASCII.GetBytes(token), Convert.FromBase64String(Txt(auth, "Sign")), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1) Then
                Return (1, "ValidacionDeToken: No validaron las firmas digitales")
            End If
            Dim sso = XElement.Parse(Encoding.UTF8.GetString(Convert.FromBase64String(token)))
            login = Hijo(Hijo(sso, "operation"), "login")
            vence = CLng(Hijo(sso, "id").@exp_time)
        Catch
            Return (1, "ValidacionDeToken: Token o firma mal formados")
        End Try
        If vence < DateTimeOffset.Now.ToUnixTimeSeconds() Then Return (1, "ValidacionDeToken: Token expirado")
        If login.@service <> servicio Then Return (1, "ValidacionDeToken: El token no corresponde al servicio " & servicio)
        Dim cuit = If(Txt(auth, "Cuit"), Txt(auth, "cuit"))
        If Not Items(login, "relations").Any(Function(r) r.@key = cuit) Then Return (2, "CUIT representada no incluida en token")
        Return (0, Nothing)
    End Function
End Module
