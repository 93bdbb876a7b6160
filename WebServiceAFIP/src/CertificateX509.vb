Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Pkcs

''' <summary>
''' Reads the signer's certificate and signs the login ticket request as WSAA expects it.
''' </summary>
Public Class CertificateX509

    'OBTIENE EL CERTIFICADO CON SU CLAVE PRIVADA DE UN ARCHIVO PKCS#12 SIN CONTRASEÑA
    Public Shared Function ObtenerCertificadoArchivo(ByVal argArchivo As String) As X509Certificate2
        Return New X509Certificate2(IO.File.ReadAllBytes(argArchivo))
    End Function

    'FIRMA EL MENSAJE EN UN CMS SIGNEDDATA CON EL CONTENIDO Y EL CERTIFICADO FIRMANTE INCLUIDOS
    Public Shared Function GenerarFirma(ByVal argMensaje() As Byte, ByVal argCert As X509Certificate2) As Byte()
        Dim objCms As New SignedCms(New ContentInfo(argMensaje), False)
        Dim objFirmante As New CmsSigner(argCert)
        objFirmante.IncludeOption = X509IncludeOption.EndCertOnly
        objCms.ComputeSignature(objFirmante)
        Return objCms.Encode()
    End Function

End Class
