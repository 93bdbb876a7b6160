''' <summary>
''' Access ticket read from WSAA's loginTicketResponse by WS_AUTH.AUTH_Login.
''' </summary>
Public Class TicketResponse
    Public intTRid As UInteger
    Public strTRSing As String
    Public strTRToken As String
    Public strTRGenDate As String
    Public strTRGenTime As String
    Public strTRExpDate As String
    Public strTRExpTime As String
End Class
