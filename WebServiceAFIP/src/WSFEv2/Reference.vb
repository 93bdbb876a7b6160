Option Strict On
Option Explicit On


Namespace WSFEv2
    
    ''' <summary>
    ''' Client proxy for the service binding. Each public function sends one SOAP request through
    ''' the inherited Invoke and casts the first returned object to that operation's response type.
    ''' The binding namespace matches the XmlType namespace on every class below, and each SOAP
    ''' attribute repeats it. Changing it in one place but not the others would leave the request
    ''' elements and the response parsing out of step. Because the class inherits
    ''' SoapHttpClientProtocol, a single instance carries the URL, timeout, credentials and proxy
    ''' settings used by all of its calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Only the URL is set here. Timeout, proxy and other transport settings keep the base
        ''' class defaults until the caller changes them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Callers replace the endpoint after construction.
            Me.Url = "https://servicios1.afip.gov.ar/wsfev1/service.asmx"
        End Sub

        ''' <summary>
        ''' The first argument is sent as the SOAPAction header. Literal use with the Wrapped style
        ''' writes Auth and FeCAEReq as child elements of a single element named after the
        ''' operation, in argument order, and reads the answer from one wrapper element. Every
        ''' operation below follows this pattern and differs only in the action and operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.FEV1/FECAESolicitar", RequestNamespace:="http://ar.gov.afip.dif.FEV1/", ResponseNamespace:="http://ar.gov.afip.dif.FEV1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FECAESolicitar(ByVal Auth As FEAuthRequest, ByVal FeCAEReq As FECAERequest) As FECAEResponse
            ' Invoke serializes the argument array, posts it to Url and returns the deserialized
            ' values, with the return value at index 0. A SOAP fault raises a SoapException here
            ' and a transport failure raises a WebException. Callers therefore have to handle
            ' thrown exceptions as well as the Errors array in the response.
            Dim results() As Object = Me.Invoke("FECAESolicitar", New Object() {Auth, FeCAEReq})
            ' Option Strict On forces the explicit CType. If results(0) is Nothing, CType yields
            ' Nothing, so callers should test the returned object before reading its arrays.
            Return CType(results(0),FECAEResponse)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.FEV1/FECompConsultar", RequestNamespace:="http://ar.gov.afip.dif.FEV1/", ResponseNamespace:="http://ar.gov.afip.dif.FEV1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FECompConsultar(ByVal Auth As FEAuthRequest, ByVal FeCompConsReq As FECompConsultaReq) As FECompConsultaResponse
            ' In the wrapped request, parameter names become XML element names. Renaming Auth or
            ' FeCompConsReq in the signature changes what goes over the wire.
            Dim results() As Object = Me.Invoke("FECompConsultar", New Object() {Auth, FeCompConsReq})
            Return CType(results(0),FECompConsultaResponse)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.FEV1/FEParamGetPtosVenta", RequestNamespace:="http://ar.gov.afip.dif.FEV1/", ResponseNamespace:="http://ar.gov.afip.dif.FEV1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEParamGetPtosVenta(ByVal Auth As FEAuthRequest) As FEPtoVentaResponse
            ' Only the credentials are sent. The list comes back in ResultGet, and problems come
            ' back in Errors.
            Dim results() As Object = Me.Invoke("FEParamGetPtosVenta", New Object() {Auth})
            Return CType(results(0),FEPtoVentaResponse)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.FEV1/FECompUltimoAutorizado", RequestNamespace:="http://ar.gov.afip.dif.FEV1/", ResponseNamespace:="http://ar.gov.afip.dif.FEV1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FECompUltimoAutorizado(ByVal Auth As FEAuthRequest, ByVal PtoVta As Integer, ByVal CbteTipo As Integer) As FERecuperaLastCbteResponse
            ' PtoVta and CbteTipo are boxed into the object array and written as integer elements.
            ' Value types are always written, so a value of 0 is sent as 0 rather than left out.
            Dim results() As Object = Me.Invoke("FECompUltimoAutorizado", New Object() {Auth, PtoVta, CbteTipo})
            Return CType(results(0),FERecuperaLastCbteResponse)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.FEV1/FEDummy", RequestNamespace:="http://ar.gov.afip.dif.FEV1/", ResponseNamespace:="http://ar.gov.afip.dif.FEV1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEDummy() As DummyResponse
            ' The empty argument array produces an empty wrapper element. This is the only
            ' operation here that takes no FEAuthRequest, so it can be called before any
            ' credentials exist.
            Dim results() As Object = Me.Invoke("FEDummy", New Object() {})
            Return CType(results(0),DummyResponse)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.FEV1/FEParamGetTiposCbte", RequestNamespace:="http://ar.gov.afip.dif.FEV1/", ResponseNamespace:="http://ar.gov.afip.dif.FEV1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEParamGetTiposCbte(ByVal Auth As FEAuthRequest) As CbteTipoResponse
            ' A call that sends credentials only. It has the same shape as FEParamGetPtosVenta but
            ' returns a different response type.
            Dim results() As Object = Me.Invoke("FEParamGetTiposCbte", New Object() {Auth})
            Return CType(results(0),CbteTipoResponse)
        End Function
    End Class

    ''' <summary>
    ''' Credentials block passed as the first argument to every operation except FEDummy. Token and
    ''' Sign go out unchanged, and a Nothing value leaves its element out. Cuit is a Long, so it is
    ''' always written and defaults to 0 if not set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FEAuthRequest
        Public Property Token As String
        Public Property Sign As String
        Public Property Cuit As Long
    End Class

    ''' <summary>
    ''' Request for FECAESolicitar: one header plus an array of detail items. By default the array
    ''' becomes a FeDetReq element with one child per item. Nothing leaves the element out, while an
    ''' empty array sends an empty wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECAERequest
        Public Property FeCabReq As FECAECabRequest
        Public Property FeDetReq As FECAEDetRequest()
    End Class

    ''' <summary>
    ''' XmlInclude lets the serializer accept a FECAECabRequest wherever this base type is declared,
    ''' marking it with xsi:type. The serializer writes base members before derived ones, so these
    ''' three fields always lead the header's XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FECAECabRequest)), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECabRequest
        Public Property CantReg As Integer
        Public Property PtoVta As Integer
        Public Property CbteTipo As Integer
    End Class

    ''' <summary>
    ''' Declares no members of its own. It gives the header the XML type name used by FECAERequest
    ''' while reusing the base fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECAECabRequest
        Inherits FECabRequest
    End Class

    ''' <summary>
    ''' Base type for request details. It also serves as the root of FECompConsResponse, which is
    ''' why both types are included here for polymorphic serialization. Element order follows
    ''' declaration order, so reordering these properties changes the XML that is sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FECAEDetRequest)), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FECompConsResponse)), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FEDetRequest
        Public Property Concepto As Integer
        Public Property DocTipo As Integer
        Public Property DocNro As Long
        Public Property CbteDesde As Long
        Public Property CbteHasta As Long
        ''' <summary>
        ''' All date fields and MonId are plain strings, passed through exactly as the caller
        ''' formats them. No check or conversion happens in this class.
        ''' </summary>
        Public Property CbteFch As String
        ''' <summary>
        ''' Amounts are Doubles. The serializer writes them through XmlConvert using invariant
        ''' formatting, so the decimal separator does not depend on the machine's culture.
        ''' </summary>
        Public Property ImpTotal As Double
        Public Property ImpTotConc As Double
        Public Property ImpNeto As Double
        Public Property ImpOpEx As Double
        Public Property ImpTrib As Double
        Public Property ImpIVA As Double
        Public Property FchServDesde As String
        Public Property FchServHasta As String
        Public Property FchVtoPago As String
        Public Property MonId As String
        Public Property MonCotiz As Double
        ''' <summary>
        ''' A plain string, unlike the numeric fields around it, so Nothing leaves the element out
        ''' entirely.
        ''' </summary>
        Public Property CanMisMonExt As String
        Public Property CondicionIVAReceptorId As Integer
        ''' <summary>
        ''' The serializer pairs this flag with CondicionIVAReceptorId by name. XmlIgnore keeps the
        ''' flag itself out of the XML. For example, setting CondicionIVAReceptorId = 5 while this
        ''' stays False sends nothing for that field, and the value is written only once the flag is
        ''' True. On deserialization the flag becomes True when the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CondicionIVAReceptorIdSpecified As Boolean
        ''' <summary>
        ''' Each of the four optional arrays is left out when Nothing. When set, each array is
        ''' written as a wrapper element holding one child per item, named after the item type.
        ''' </summary>
        Public Property CbtesAsoc As CbteAsoc()
        Public Property Tributos As Tributo()
        Public Property Iva As AlicIva()
        Public Property Opcionales As Opcional()
    End Class

    ''' <summary>
    ''' Adds no members. Including FECompConsResponse lets a consulted detail appear wherever this
    ''' type is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FECompConsResponse)), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECAEDetRequest
        Inherits FEDetRequest
    End Class

    ''' <summary>
    ''' Item type for FEDetRequest.CbtesAsoc. Cuit is a String here, unlike the Long in
    ''' FEAuthRequest, so it is written as text and left out when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class CbteAsoc
        Public Property Tipo As Integer
        Public Property PtoVta As Integer
        Public Property Nro As Long
        Public Property Cuit As String
        Public Property CbteFch As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class Tributo
        ''' <summary>
        ''' Id is a Short, so it cannot hold values above 32767 or below -32768. Assigning a larger
        ''' Integer under Option Strict needs an explicit conversion and overflows at run time.
        ''' </summary>
        Public Property Id As Short
        Public Property Desc As String
        Public Property BaseImp As Double
        Public Property Alic As Double
        Public Property Importe As Double
    End Class

    ''' <summary>
    ''' Item type for FEDetRequest.Iva. All three members are value types, so every item always
    ''' writes all three elements, with 0 for unset fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class AlicIva
        Public Property Id As Integer
        Public Property BaseImp As Double
        Public Property Importe As Double
    End Class

    ''' <summary>
    ''' Item type for FEDetRequest.Opcionales: a string pair. Either side is left out of the XML
    ''' when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class Opcional
        Public Property Id As String
        Public Property Valor As String
    End Class

    ''' <summary>
    ''' Result of FECAESolicitar. Any array stays Nothing when the response lacks its element, so a
    ''' successful call can leave Events and Errors unset. Test for Nothing before iterating.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECAEResponse
        Public Property FeCabResp As FECAECabResponse
        Public Property FeDetResp As FECAEDetResponse()
        Public Property Events As Evt()
        Public Property Errors As Err()
    End Class

    ''' <summary>
    ''' Base for the response header. The XmlInclude lets FECAECabResponse be read where this type
    ''' is declared. Resultado and Reproceso are kept as the raw strings the server returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FECAECabResponse)), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECabResponse
        Public Property Cuit As Long
        Public Property PtoVta As Integer
        Public Property CbteTipo As Integer
        Public Property FchProceso As String
        Public Property CantReg As Integer
        Public Property Resultado As String
        Public Property Reproceso As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECAECabResponse
        Inherits FECabResponse
    End Class

    ''' <summary>
    ''' Base for response details. Its first six members mirror the leading fields of FEDetRequest,
    ''' so a caller can match each returned item against the detail it sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FECAEDetResponse)), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FEDetResponse
        Public Property Concepto As Integer
        Public Property DocTipo As Integer
        Public Property DocNro As Long
        Public Property CbteDesde As Long
        Public Property CbteHasta As Long
        Public Property CbteFch As String
        Public Property Resultado As String
        Public Property Observaciones As Obs()
    End Class

    ''' <summary>
    ''' Adds two string members that are written after all the inherited FEDetResponse members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECAEDetResponse
        Inherits FEDetResponse

        Public Property CAE As String
        Public Property CAEFchVto As String
    End Class

    ''' <summary>
    ''' Obs, Err and Evt have identical shapes. They stay as separate classes because each maps to
    ''' its own XML type name, and merging them would change how responses map to classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class Obs
        Public Property Code As Integer
        Public Property Msg As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class Err
        Public Property Code As Integer
        Public Property Msg As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class Evt
        Public Property Code As Integer
        Public Property Msg As String
    End Class

    ''' <summary>
    ''' The three values are written in declaration order: CbteTipo, CbteNro, PtoVta. CbteNro is a
    ''' Long, so it takes a wider range than the Integer CbteNro in FERecuperaLastCbteResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECompConsultaReq
        Public Property CbteTipo As Integer
        Public Property CbteNro As Long
        Public Property PtoVta As Integer
    End Class

    ''' <summary>
    ''' Result of FECompConsultar. Unlike FECAEResponse it lists Errors before Events, and ResultGet
    ''' holds a single object rather than an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECompConsultaResponse
        Public Property ResultGet As FECompConsResponse
        Public Property Errors As Err()
        Public Property Events As Evt()
    End Class

    ''' <summary>
    ''' Inherits from the request detail chain, so it carries every FEDetRequest field, including
    ''' the Specified flag. These members follow after the inherited ones. PtoVta and CbteTipo are
    ''' declared here because the base types do not have them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECompConsResponse
        Inherits FECAEDetRequest

        Public Property Resultado As String
        Public Property CodAutorizacion As String
        Public Property EmisionTipo As String
        Public Property FchVto As String
        Public Property FchProceso As String
        Public Property Observaciones As Obs()
        Public Property PtoVta As Integer
        Public Property CbteTipo As Integer
    End Class

    ''' <summary>
    ''' Result of FEParamGetPtosVenta. ResultGet is Nothing when the response carries no list, and
    ''' an empty array when the list element is present but empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FEPtoVentaResponse
        Public Property ResultGet As PtoVenta()
        Public Property Errors As Err()
        Public Property Events As Evt()
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class PtoVenta
        ''' <summary>
        ''' Nro is a Short, limiting the range to -32768 through 32767. The other three fields are
        ''' raw strings.
        ''' </summary>
        Public Property Nro As Short
        Public Property EmisionTipo As String
        Public Property Bloqueado As String
        Public Property FchBaja As String
    End Class

    ''' <summary>
    ''' Result of FECompUltimoAutorizado. It echoes the two query values and adds CbteNro, which is
    ''' an Integer here but a Long in FECompConsultaReq. Converting between them needs an explicit
    ''' conversion under Option Strict.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FERecuperaLastCbteResponse
        Public Property PtoVta As Integer
        Public Property CbteTipo As Integer
        Public Property CbteNro As Integer
        Public Property Errors As Err()
        Public Property Events As Evt()
    End Class

    ''' <summary>
    ''' AnonymousType makes the serializer treat this as the unnamed type of an element rather than
    ''' a named schema type. It wraps FERecuperaLastCbteResponse in one property named after the
    ''' result element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class FECompUltimoAutorizadoResponse
        Public Property FECompUltimoAutorizadoResult As FERecuperaLastCbteResponse
    End Class

    ''' <summary>
    ''' Result of FEDummy: three status strings returned without authentication, kept exactly as the
    ''' server sent them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class DummyResponse
        Public Property AppServer As String
        Public Property DbServer As String
        Public Property AuthServer As String
    End Class

    ''' <summary>
    ''' Result of FEParamGetTiposCbte. It has the same ResultGet, Errors and Events layout as
    ''' FEPtoVentaResponse but a different item type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class CbteTipoResponse
        Public Property ResultGet As CbteTipo()
        Public Property Errors As Err()
        Public Property Events As Evt()
    End Class

    ''' <summary>
    ''' Item of CbteTipoResponse. FchDesde and FchHasta are strings, so comparing them as dates
    ''' requires parsing by the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.FEV1/")> _
    Public Class CbteTipo
        Public Property Id As Integer
        Public Property Desc As String
        Public Property FchDesde As String
        Public Property FchHasta As String
    End Class

End Namespace
