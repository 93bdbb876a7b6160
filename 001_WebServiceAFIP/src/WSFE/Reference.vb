Option Strict On
Option Explicit On


Namespace WSFE
    
    ''' <summary>
    ''' Handler signatures for the asynchronous WSFE operations; each handler receives the sender
    ''' and completion arguments that carry the result, the error or the cancellation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub FEAutRequestCompletedEventHandler(ByVal sender As Object, ByVal e As FEAutRequestCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub FEDummyCompletedEventHandler(ByVal sender As Object, ByVal e As FEDummyCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub FEConsultaCAERequestCompletedEventHandler(ByVal sender As Object, ByVal e As FEConsultaCAERequestCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub FERecuperaQTYRequestCompletedEventHandler(ByVal sender As Object, ByVal e As FERecuperaQTYRequestCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub FERecuperaLastCMPRequestCompletedEventHandler(ByVal sender As Object, ByVal e As FERecuperaLastCMPRequestCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
    Public Delegate Sub FEUltNroRequestCompletedEventHandler(ByVal sender As Object, ByVal e As FEUltNroRequestCompletedEventArgs)
    
End Namespace
