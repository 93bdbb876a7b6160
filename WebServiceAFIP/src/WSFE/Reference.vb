Option Strict On
Option Explicit On


Namespace WSFE
    
    ''' <summary>
    ''' SOAP client for the WSFE operations. Each public method packs its arguments into an Object
    ''' array in parameter order, sends it through the inherited Invoke and casts the first element
    ''' of the reply to its declared response type. The facturaelectronica namespace here and in
    ''' each method attribute decides the XML namespace of every request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Only the endpoint is chosen here; timeout, proxy and credentials keep the
        ''' SoapHttpClientProtocol defaults.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Callers replace the endpoint after construction.
            Me.Url = "https://servicios1.afip.gov.ar/wsfe/service.asmx"
        End Sub

        ''' <summary>
        ''' Sends the credentials and a request made of one header and its detail rows. An error
        ''' that the service reports inside the reply body arrives in FEResponse.RError rather than
        ''' as an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.facturaelectronica/FEAutRequest", RequestNamespace:="http://ar.gov.afip.dif.facturaelectronica/", ResponseNamespace:="http://ar.gov.afip.dif.facturaelectronica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEAutRequest(ByVal argAuth As FEAuthRequest, ByVal Fer As FERequest) As FEResponse
            ' The name string must equal this method's own name, because Invoke uses it to find
            ' the method's SOAP metadata. The array order must follow the parameter list, so
            ' argAuth comes before Fer.
            Dim results() As Object = Me.Invoke("FEAutRequest", New Object() {argAuth, Fer})
            ' With the wrapped style the single return value sits at index 0. CType throws
            ' InvalidCastException if that value has another type, and passes Nothing through
            ' unchanged.
            Return CType(results(0),FEResponse)
        End Function

        ''' <summary>
        ''' Needs only the credentials. The number sits two levels down, in nro.value, and nro stays
        ''' Nothing if the reply leaves it out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.facturaelectronica/FEUltNroRequest", RequestNamespace:="http://ar.gov.afip.dif.facturaelectronica/", ResponseNamespace:="http://ar.gov.afip.dif.facturaelectronica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEUltNroRequest(ByVal argAuth As FEAuthRequest) As FEUltNroResponse
            Dim results() As Object = Me.Invoke("FEUltNroRequest", New Object() {argAuth})
            Return CType(results(0),FEUltNroResponse)
        End Function

        ''' <summary>
        ''' Checks the voucher described in FEConsultaCAEReq. The answer is an Integer in Resultado,
        ''' with RError beside it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.facturaelectronica/FEConsultaCAERequest", RequestNamespace:="http://ar.gov.afip.dif.facturaelectronica/", ResponseNamespace:="http://ar.gov.afip.dif.facturaelectronica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEConsultaCAERequest(ByVal argAuth As FEAuthRequest, ByVal argCAERequest As FEConsultaCAEReq) As FEConsultaCAEResponse
            Dim results() As Object = Me.Invoke("FEConsultaCAERequest", New Object() {argAuth, argCAERequest})
            Return CType(results(0),FEConsultaCAEResponse)
        End Function

        ''' <summary>
        ''' Takes only the credentials; the count comes back wrapped in qty.value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.facturaelectronica/FERecuperaQTYRequest", RequestNamespace:="http://ar.gov.afip.dif.facturaelectronica/", ResponseNamespace:="http://ar.gov.afip.dif.facturaelectronica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FERecuperaQTYRequest(ByVal argAuth As FEAuthRequest) As FERecuperaQTYResponse
            Dim results() As Object = Me.Invoke("FERecuperaQTYRequest", New Object() {argAuth})
            Return CType(results(0),FERecuperaQTYResponse)
        End Function

        ''' <summary>
        ''' Unlike FEUltNroRequest, this operation also needs the point of sale and voucher type in
        ''' FELastCMPtype. Its answer, cbte_nro, is typed Integer rather than Long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.facturaelectronica/FERecuperaLastCMPRequest", RequestNamespace:="http://ar.gov.afip.dif.facturaelectronica/", ResponseNamespace:="http://ar.gov.afip.dif.facturaelectronica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FERecuperaLastCMPRequest(ByVal argAuth As FEAuthRequest, ByVal argTCMP As FELastCMPtype) As FERecuperaLastCMPResponse
            Dim results() As Object = Me.Invoke("FERecuperaLastCMPRequest", New Object() {argAuth, argTCMP})
            Return CType(results(0),FERecuperaLastCMPResponse)
        End Function

        ''' <summary>
        ''' The only operation here without credentials, so it can be called before any login.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.facturaelectronica/FEDummy", RequestNamespace:="http://ar.gov.afip.dif.facturaelectronica/", ResponseNamespace:="http://ar.gov.afip.dif.facturaelectronica/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEDummy() As DummyResponse
            ' An empty array is still required, because Invoke expects one slot per parameter and
            ' here there are none.
            Dim results() As Object = Me.Invoke("FEDummy", New Object() {})
            Return CType(results(0),DummyResponse)
        End Function
    End Class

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

    ''' <summary>
    ''' Completion arguments for an asynchronous FEAutRequest. The constructor stores the raw reply
    ''' array, and Result checks for an error or cancellation before casting the first element. The
    ''' five classes that follow use the same pattern for their own response types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class FEAutRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend, so only code inside this assembly can create one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As FEResponse
            Get
                ' Throws InvalidOperationException if the call was cancelled and a
                ' TargetInvocationException wrapping Error if it failed, so the cast below runs
                ' only for a completed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),FEResponse)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class FEUltNroRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same check-then-cast as FEAutRequestCompletedEventArgs.Result, yielding
        ''' FEUltNroResponse.
        ''' </summary>
        Public ReadOnly Property Result() As FEUltNroResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),FEUltNroResponse)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class FEConsultaCAERequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As FEConsultaCAEResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),FEConsultaCAEResponse)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class FERecuperaQTYRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As FERecuperaQTYResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),FERecuperaQTYResponse)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class FERecuperaLastCMPRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As FERecuperaLastCMPResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),FERecuperaLastCMPResponse)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class FEDummyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As DummyResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DummyResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Credentials sent as the first argument of every operation except FEDummy. XmlSerializer
    ''' names each element after its property, so cuit must stay lowercase. Because cuit is a Long,
    ''' an unset value is sent as 0 instead of being left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FEAuthRequest
        ''' <summary>
        ''' A Token or Sign left as Nothing is omitted from the XML rather than sent empty.
        ''' </summary>
        Public Property Token As String
        Public Property Sign As String
        Public Property cuit As Long
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FERequest
        ''' <summary>
        ''' Header and detail rows travel together. Fedr is written as a wrapper element with one
        ''' child per array item, and a Nothing array is left out entirely.
        ''' </summary>
        Public Property Fecr As FECabeceraRequest
        Public Property Fedr As FEDetalleRequest()
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FECabeceraRequest
        ''' <summary>
        ''' All three fields are value types, so each is always written; this class offers no way to
        ''' omit one.
        ''' </summary>
        Public Property id As Long
        Public Property cantidadreg As Integer
        Public Property presta_serv As Integer
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FEDetalleRequest
        ''' <summary>
        ''' Dates in this class are plain strings, so their format is entirely up to the caller;
        ''' nothing here parses or checks them.
        ''' </summary>
        Public Property tipo_doc As Integer
        Public Property nro_doc As Long
        Public Property tipo_cbte As Integer
        Public Property punto_vta As Integer
        Public Property cbt_desde As Long
        Public Property cbt_hasta As Long
        ''' <summary>
        ''' Amounts are Double, and XmlSerializer writes them in invariant format, so the decimal
        ''' separator is a point whatever the machine's culture. Binary rounding of Double still
        ''' applies; for example, 0.1 + 0.2 is not exactly 0.3.
        ''' </summary>
        Public Property imp_total As Double
        Public Property imp_tot_conc As Double
        Public Property imp_neto As Double
        Public Property impto_liq As Double
        Public Property impto_liq_rni As Double
        Public Property imp_op_ex As Double
        Public Property fecha_cbte As String
        Public Property fecha_serv_desde As String
        Public Property fecha_serv_hasta As String
        Public Property fecha_venc_pago As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FEResponse
        ''' <summary>
        ''' Each part stays Nothing when the reply omits it, so check FecResp, FedResp and RError
        ''' before reading their members.
        ''' </summary>
        Public Property FecResp As FECabeceraResponse
        Public Property FedResp As FEDetalleResponse()
        Public Property RError As vError
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FECabeceraResponse
        ''' <summary>
        ''' Repeats the request header's id, cantidadreg and presta_serv. It adds cuit as a Long,
        ''' and fecha_cae, resultado, motivo and reproceso as strings.
        ''' </summary>
        Public Property id As Long
        Public Property cuit As Long
        Public Property fecha_cae As String
        Public Property cantidadreg As Integer
        Public Property resultado As String
        Public Property motivo As String
        Public Property reproceso As String
        Public Property presta_serv As Integer
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FEDetalleResponse
        ''' <summary>
        ''' Holds every field of FEDetalleRequest with the same type, plus resultado, cae, fecha_vto
        ''' and motivo as strings.
        ''' </summary>
        Public Property tipo_doc As Integer
        Public Property nro_doc As Long
        Public Property tipo_cbte As Integer
        Public Property punto_vta As Integer
        Public Property cbt_desde As Long
        Public Property cbt_hasta As Long
        Public Property imp_total As Double
        Public Property imp_tot_conc As Double
        Public Property imp_neto As Double
        Public Property impto_liq As Double
        Public Property impto_liq_rni As Double
        Public Property imp_op_ex As Double
        Public Property resultado As String
        Public Property cae As String
        Public Property fecha_cbte As String
        Public Property fecha_vto As String
        Public Property motivo As String
        Public Property fecha_serv_desde As String
        Public Property fecha_serv_hasta As String
        Public Property fecha_venc_pago As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class vError
        ''' <summary>
        ''' Error shape shared by FEResponse, FEUltNroResponse, FEConsultaCAEResponse,
        ''' FERecuperaQTYResponse and FERecuperaLastCMPResponse, each holding it as RError. If the
        ''' reply has RError but no percode element, percode stays 0.
        ''' </summary>
        Public Property percode As Integer
        Public Property perrmsg As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FEUltNroResponse
        ''' <summary>
        ''' nro wraps the number, so reading it takes nro.value. Both nro and RError stay Nothing
        ''' when the reply omits them.
        ''' </summary>
        Public Property nro As UltNroResponse
        Public Property RError As vError
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class UltNroResponse
        ''' <summary>
        ''' Long, unlike FERecuperaLastCMPResponse.cbte_nro, which is Integer.
        ''' </summary>
        Public Property value As Long
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FEConsultaCAEReq
        ''' <summary>
        ''' Request body for FEConsultaCAERequest. cuit_emisor and cbt_nro are Long, the other
        ''' numbers Integer or Double, and cae and fecha_cbte are strings passed on in whatever
        ''' format the caller gives.
        ''' </summary>
        Public Property cuit_emisor As Long
        Public Property tipo_cbte As Integer
        Public Property punto_vta As Integer
        Public Property cbt_nro As Long
        Public Property imp_total As Double
        Public Property cae As String
        Public Property fecha_cbte As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FEConsultaCAEResponse
        ''' <summary>
        ''' Resultado is an Integer here, while the header and detail responses use a string
        ''' resultado.
        ''' </summary>
        Public Property Resultado As Integer
        Public Property RError As vError
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FERecuperaQTYResponse
        ''' <summary>
        ''' qty wraps an Integer in FERecuperaQTY.value, nested the same way as
        ''' FEUltNroResponse.nro.
        ''' </summary>
        Public Property qty As FERecuperaQTY
        Public Property RError As vError
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FERecuperaQTY
        Public Property value As Integer
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FELastCMPtype
        ''' <summary>
        ''' Argument of FERecuperaLastCMPRequest. Both values are value types, so they are always
        ''' sent, as 0 when unset.
        ''' </summary>
        Public Property PtoVta As Integer
        Public Property TipoCbte As Integer
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class FERecuperaLastCMPResponse
        Public Property cbte_nro As Integer
        Public Property RError As vError
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.facturaelectronica/")> _
    Public Class DummyResponse
        ''' <summary>
        ''' Plain strings holding whatever the service reports; nothing here interprets them. WSFEX
        ''' has its own DummyResponse, with capitalised property names.
        ''' </summary>
        Public Property appserver As String
        Public Property dbserver As String
        Public Property authserver As String
    End Class

End Namespace
