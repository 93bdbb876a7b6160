''' <summary>
''' Error returned by every function of the library instead of the service's response.
''' </summary>
Public Class WsError
    Public strErrDsc As String
    Public strErrOri As String
    Public strErrDet As String
    Public strErrOper As String
    Public intErrCod As Integer
    Public intErrServ As Integer
End Class
