' Stand-in for AFIP's servers (WSAA, wsfe, wsfev1, wsfex): one HTTPS host on 127.0.0.1:443 for
' wsaa.afip.gov.ar and servicios1.afip.gov.ar; the operation is the first element of the SOAP Body.
' Tables come from datos.xml; last numbers and vouchers live in memory only.
Imports <xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/">

Public Class Falla
    Inherits Exception
    Public ReadOnly Codigo As String
    Public Sub New(codigo As String, texto As String)
        MyBase.New(texto)
        Me.Codigo = codigo
    End Sub
End Class

Module Programa
    Public ReadOnly Datos As XElement = XElement.Load("datos.xml")
    Public ReadOnly Ultimos As New Dictionary(Of String, Long)

    Sub Main(args As String())
        Dim builder = WebApplication.CreateBuilder(args)
        builder.Logging.SetMinimumLevel(LogLevel.Warning)
        Dim cert = X509Certificate2.CreateFromPemFile("server.crt", "server.key")
        builder.WebHost.ConfigureKestrel(Sub(k) k.Listen(IPAddress.Loopback, 443, Sub(l) l.UseHttps(cert)))
        Dim app = builder.Build()
        RunExtensions.Run(app, AddressOf Atender)
        app.Run()
    End Sub

    Async Function Atender(ctx As HttpContext) As Task
        Dim cuerpo = Await New StreamReader(ctx.Request.Body).ReadToEndAsync()
        Dim ruta = ctx.Request.Path.Value.ToLowerInvariant()
        Dim respuesta As XElement
        Try
            ' Any request that is not a POST gets a client fault here, including a ?WSDL GET.
            ' AFIP's services answer such a request with their WSDL.
            If ctx.Request.Method <> "POST" Then Throw New Falla("soap:Client", "Solo se atiende POST")
            Dim op = Hijo(XElement.Parse(cuerpo), "Body").Elements().First()
            Console.WriteLine($"{Date.Now:HH:mm:ss} {ruta} {op.Name.LocalName}")
            SyncLock Ultimos
                Select Case ruta
                    Case "/ws/services/logincms" : respuesta = Wsaa.Atender(op)
                    Case "/wsfe/service.asmx" : respuesta = Wsfe.Atender(op)
                    Case "/wsfev1/service.asmx" : respuesta = Wsfev1.Atender(op)
                    Case "/wsfex/service.asmx" : respuesta = Wsfex.Atender(op)
                    Case Else : Throw New Falla("soap:Client", "No existe el servicio " & ruta)
                End Select
            End SyncLock
        Catch ex As Exception
            Dim codigo = If(TryCast(ex, Falla)?.Codigo, "soap:Server")
            Console.WriteLine($"{codigo}: {ex.Message}")
            ctx.Response.StatusCode = 500
            respuesta = <soap:Fault>
                            <faultcode xmlns:ns1="http://xml.apache.org/axis/"><%= codigo %></faultcode>
                            <faultstring><%= ex.Message %></faultstring>
                            <detail><%= If(codigo.StartsWith("ns1:"), <ns1:exceptionName xmlns:ns1="http://xml.apache.org/axis/">gov.afip.desein.dvadac.sua.view.wsaa.LoginFault</ns1:exceptionName>, Nothing) %></detail>
                        </soap:Fault>
        End Try
        Dim sobre = <soap:Envelope xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" xmlns:xsd="http://www.w3.org/2001/XMLSchema">
                        <soap:Body><%= respuesta %></soap:Body>
                    </soap:Envelope>
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        Await ctx.Response.WriteAsync("<?xml version=""1.0"" encoding=""utf-8""?>" & sobre.ToString(SaveOptions.DisableFormatting))
    End Function

    ' Wraps a result's elements as <Op>Response/<Op>Result in the service's namespace.
    Function Respuesta(op As XElement, r As XElement) As XElement
        Dim ns = op.Name.Namespace, nombre = op.Name.LocalName
        Return New XElement(ns + (nombre & "Response"), New XElement(ns + (nombre & "Result"), r.Elements()))
    End Function

    Function Hijo(e As XElement, nombre As String) As XElement
        Return e?.Elements().FirstOrDefault(Function(x) x.Name.LocalName = nombre)
    End Function

    Function Txt(e As XElement, nombre As String) As String
        Return Hijo(e, nombre)?.Value
    End Function

    Function Lng(e As XElement, nombre As String) As Long
        Return CLng(Val(Txt(e, nombre)))
    End Function

    Function Dbl(e As XElement, nombre As String) As Double
        Dim t = Txt(e, nombre)
        Return If(String.IsNullOrEmpty(t), 0, XmlConvert.ToDouble(t))
    End Function

    ' Items of an array wrapper (none when the wrapper is missing).
    Function Items(e As XElement, nombre As String) As IEnumerable(Of XElement)
        Return If(Hijo(e, nombre)?.Elements(), Enumerable.Empty(Of XElement)())
    End Function

    Function Suma(e As XElement, lista As String, campo As String) As Double
        Return Items(e, lista).Sum(Function(i) Dbl(i, campo))
    End Function

    Function Clave(cuit As Object, pto As Object, tipo As Object) As String
        Return $"{CLng(Val(cuit))}|{CLng(Val(pto))}|{CLng(Val(tipo))}"
    End Function

    Function Ultimo(clave As String) As Long
        Return Ultimos.GetValueOrDefault(clave)
    End Function

    ' The rows of a datos.xml table, each attribute an element, in the given namespace.
    Function Filas(tabla As String, ns As XNamespace) As IEnumerable(Of XElement)
        Return Datos.Elements(tabla).Select(Function(f) New XElement(ns + tabla, f.Attributes().Select(Function(a) New XElement(ns + a.Name.LocalName, a.Value))))
    End Function

    Function Fila(tabla As String, campo As String, valor As String) As XElement
        Return Datos.Elements(tabla).FirstOrDefault(Function(f) f.Attribute(campo)?.Value = valor)
    End Function

    Function NuevoCae() As String
        Return Random.Shared.NextInt64(10000000000000, 99999999999999).ToString()
    End Function

    ' A yyyyMMdd date, or Nothing when the text is not one.
    Function Fecha(texto As String) As Date?
        Dim d As Date
        Return If(Date.TryParseExact(texto, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d), d, CType(Nothing, Date?))
    End Function
End Module
