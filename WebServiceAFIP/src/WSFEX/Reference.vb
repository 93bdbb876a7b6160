Option Strict On
Option Explicit On


Namespace WSFEX
    
    ''' <summary>
    ''' Client for the export e-invoice service "wsfex" (v0); the endpoint actually used comes from Url.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Only the endpoint is set here; timeout, proxy and credentials keep the
        ''' SoapHttpClientProtocol defaults, as in the WSFE client.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Same host as the WSFE client, under a different path.
            Me.Url = "https://servicios1.afip.gov.ar/wsfex/service.asmx"
        End Sub

        ''' <summary>
        ''' Sends the credentials and one voucher built in ClsFEXRequest. The outcome comes back in
        ''' FEXResultAuth with Cae and Resultado. Errors the service reports in the body arrive in
        ''' FEXErr, and events in FEXEvents, rather than as exceptions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXAuthorize", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXAuthorize(ByVal Auth As ClsFEXAuthRequest, ByVal Cmp As ClsFEXRequest) As FEXResponseAuthorize
            ' Invoke finds this operation's SOAP metadata by the name string, so it must match the
            ' method name. The array order, Auth then Cmp, must match the parameter list.
            Dim results() As Object = Me.Invoke("FEXAuthorize", New Object() {Auth, Cmp})
            Return CType(results(0),FEXResponseAuthorize)
        End Function

        ''' <summary>
        ''' Looks up a voucher by the type, point of sale and number in ClsFEXGetCMP. The reply's
        ''' ClsFEXGetCMPR repeats all the fields of ClsFEXRequest and adds the authorization fields.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetCMP", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetCMP(ByVal Auth As ClsFEXAuthRequest, ByVal Cmp As ClsFEXGetCMP) As FEXGetCMPResponse
            Dim results() As Object = Me.Invoke("FEXGetCMP", New Object() {Auth, Cmp})
            Return CType(results(0),FEXGetCMPResponse)
        End Function

        ''' <summary>
        ''' First of nine FEXGetPARAM_ lookups that take only credentials and return a list in
        ''' FEXResultGet: Tipo_Cbte, Tipo_Expo, Incoterms, Idiomas, UMed, DST_pais, DST_CUIT, MON
        ''' and PtoVenta. FEXGetPARAM_Ctz differs, taking a currency id and returning a single
        ''' value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_Tipo_Cbte", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_Tipo_Cbte(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_Tipo_Cbte
            ' FEXResultGet stays Nothing if the reply leaves the list out, and is an empty array
            ' if the list is present but has no items.
            Dim results() As Object = Me.Invoke("FEXGetPARAM_Tipo_Cbte", New Object() {Auth})
            Return CType(results(0),FEXResponse_Tipo_Cbte)
        End Function

        ''' <summary>
        ''' Each ClsFEXResponse_Tex item has a Short Tex_Id and string validity dates.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_Tipo_Expo", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_Tipo_Expo(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_Tex
            Dim results() As Object = Me.Invoke("FEXGetPARAM_Tipo_Expo", New Object() {Auth})
            Return CType(results(0),FEXResponse_Tex)
        End Function

        ''' <summary>
        ''' Ids come back as strings (Inc_Id), unlike the Short ids of the Idiomas, UMed, Tipo_Expo
        ''' and Tipo_Cbte lists.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_Incoterms", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_Incoterms(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_Inc
            Dim results() As Object = Me.Invoke("FEXGetPARAM_Incoterms", New Object() {Auth})
            Return CType(results(0),FEXResponse_Inc)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_Idiomas", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_Idiomas(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_Idi
            Dim results() As Object = Me.Invoke("FEXGetPARAM_Idiomas", New Object() {Auth})
            Return CType(results(0),FEXResponse_Idi)
        End Function

        ''' <summary>
        ''' Returns FEXResponse_Umed, whose items are of type ClsFEXResponse_UMed; the two names
        ''' differ in the case of the M.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_UMed", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_UMed(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_Umed
            Dim results() As Object = Me.Invoke("FEXGetPARAM_UMed", New Object() {Auth})
            Return CType(results(0),FEXResponse_Umed)
        End Function

        ''' <summary>
        ''' Both DST lookups return a code and a description only, without the validity dates that
        ''' most other lists carry.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_DST_pais", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_DST_pais(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_DST_pais
            Dim results() As Object = Me.Invoke("FEXGetPARAM_DST_pais", New Object() {Auth})
            Return CType(results(0),FEXResponse_DST_pais)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_DST_CUIT", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_DST_CUIT(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_DST_cuit
            Dim results() As Object = Me.Invoke("FEXGetPARAM_DST_CUIT", New Object() {Auth})
            Return CType(results(0),FEXResponse_DST_cuit)
        End Function

        ''' <summary>
        ''' Each Mon_Id in this list is a string, the same type that FEXGetPARAM_Ctz takes as
        ''' Mon_id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_MON", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_MON(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_Mon
            Dim results() As Object = Me.Invoke("FEXGetPARAM_MON", New Object() {Auth})
            Return CType(results(0),FEXResponse_Mon)
        End Function

        ''' <summary>
        ''' Unlike the other operations, takes no ClsFEXAuthRequest. ClsFEX_LastCMP repeats Token,
        ''' Sign and Cuit and adds Pto_venta and Tipo_cbte, so the credentials must be copied into
        ''' it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetLast_CMP", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetLast_CMP(ByVal Auth As ClsFEX_LastCMP) As FEXResponseLast_CMP
            Dim results() As Object = Me.Invoke("FEXGetLast_CMP", New Object() {Auth})
            Return CType(results(0),FEXResponseLast_CMP)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXDummy", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXDummy() As DummyResponse
            ' New Object(-1) {} is an array with upper bound -1, that is zero elements, matching
            ' an operation with no parameters and no credentials.
            Dim results() As Object = Me.Invoke("FEXDummy", New Object(-1) {})
            Return CType(results(0),DummyResponse)
        End Function

        ''' <summary>
        ''' The second argument goes out as the Mon_id element. The reply holds a single
        ''' ClsFEXResponse_Ctz, not a list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_Ctz", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_Ctz(ByVal Auth As ClsFEXAuthRequest, ByVal Mon_id As String) As FEXResponse_Ctz
            Dim results() As Object = Me.Invoke("FEXGetPARAM_Ctz", New Object() {Auth, Mon_id})
            Return CType(results(0),FEXResponse_Ctz)
        End Function

        ''' <summary>
        ''' Returns one Long Id inside FEXResultGet, the same type as ClsFEXRequest.Id and
        ''' ClsFEXOutAuthorize.Id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetLast_ID", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetLast_ID(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_LastID
            Dim results() As Object = Me.Invoke("FEXGetLast_ID", New Object() {Auth})
            Return CType(results(0),FEXResponse_LastID)
        End Function

        ''' <summary>
        ''' Each ClsFEXResponse_PtoVenta carries Pve_Nro as Short plus two strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXGetPARAM_PtoVenta", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXGetPARAM_PtoVenta(ByVal Auth As ClsFEXAuthRequest) As FEXResponse_PtoVenta
            Dim results() As Object = Me.Invoke("FEXGetPARAM_PtoVenta", New Object() {Auth})
            Return CType(results(0),FEXResponse_PtoVenta)
        End Function

        ''' <summary>
        ''' Takes the permit id and the destination as separate arguments, the same names and types
        ''' that a Permiso holds in Id_permiso and Dst_merc. The answer is a Status string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ar.gov.afip.dif.fex/FEXCheck_Permiso", RequestNamespace:="http://ar.gov.afip.dif.fex/", ResponseNamespace:="http://ar.gov.afip.dif.fex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FEXCheck_Permiso(ByVal Auth As ClsFEXAuthRequest, ByVal ID_Permiso As String, ByVal Dst_merc As Integer) As FEXResponse_CheckPermiso
            ' The three values are sent in this order. Dst_merc is an Integer, so it is always
            ' written, even when it is 0.
            Dim results() As Object = Me.Invoke("FEXCheck_Permiso", New Object() {Auth, ID_Permiso, Dst_merc})
            Return CType(results(0),FEXResponse_CheckPermiso)
        End Function
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXAuthRequest
        ''' <summary>
        ''' Credentials for every Service operation except FEXDummy and FEXGetLast_CMP. This type
        ''' belongs to the fex namespace, so a WSFE FEAuthRequest cannot be passed instead, even
        ''' though both hold a token, a sign and a number; the element here is Cuit, not cuit.
        ''' </summary>
        Public Property Token As String
        Public Property Sign As String
        ''' <summary>
        ''' Long and always written, so an unset value goes out as 0.
        ''' </summary>
        Public Property Cuit As Long
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEX_LastCMP
        ''' <summary>
        ''' Credential fields duplicated from ClsFEXAuthRequest. The XML names Token, Sign and Cuit
        ''' must keep this exact case.
        ''' </summary>
        Public Property Token As String
        Public Property Sign As String
        Public Property Cuit As Long
        ''' <summary>
        ''' Pto_venta and Tipo_cbte are Short, so callers holding Integer values must narrow them,
        ''' and CShort throws OverflowException above 32767.
        ''' </summary>
        Public Property Pto_venta As Short
        Public Property Tipo_cbte As Short
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXGetCMP
        ''' <summary>
        ''' Key for FEXGetCMP: Tipo_cbte and Punto_vta are Short, while Cbte_nro is Long.
        ''' </summary>
        Public Property Tipo_cbte As Short
        Public Property Punto_vta As Short
        Public Property Cbte_nro As Long
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXRequest
        ''' <summary>
        ''' Request body for FEXAuthorize. Each property becomes an XML element of the same name.
        ''' Value-type fields are always written, and string or array fields left as Nothing are
        ''' omitted.
        ''' </summary>
        Public Property Id As Long
        ''' <summary>
        ''' Dates are plain strings here and in the replies; nothing in this class parses or formats
        ''' them.
        ''' </summary>
        Public Property Fecha_cbte As String
        Public Property Tipo_cbte As Short
        Public Property Punto_vta As Short
        Public Property Cbte_nro As Long
        Public Property Tipo_expo As Short
        ''' <summary>
        ''' Permiso_existente is a string and Permisos an array of Permiso; this class keeps no rule
        ''' tying the two together.
        ''' </summary>
        Public Property Permiso_existente As String
        ''' <summary>
        ''' A Nothing array is left out of the XML, while an empty one is written as an empty
        ''' wrapper element.
        ''' </summary>
        Public Property Permisos As Permiso()
        Public Property Dst_cmp As Short
        Public Property Cliente As String
        Public Property Cuit_pais_cliente As Long
        Public Property Domicilio_cliente As String
        Public Property Id_impositivo As String
        Public Property Moneda_Id As String
        ''' <summary>
        ''' Double, written by XmlSerializer in invariant format, so a decimal point is sent
        ''' whatever the machine's culture. FEXGetPARAM_Ctz returns Mon_ctz with the same Double
        ''' type.
        ''' </summary>
        Public Property Moneda_ctz As Double
        Public Property Obs_comerciales As String
        ''' <summary>
        ''' Stored as given; nothing here sums Items or checks this total against them.
        ''' </summary>
        Public Property Imp_total As Double
        Public Property Obs As String
        ''' <summary>
        ''' Each Cmp_asoc holds a Short CBte_tipo, a Short Cbte_punto_vta and a Long Cbte_nro.
        ''' </summary>
        Public Property Cmps_asoc As Cmp_asoc()
        Public Property Forma_pago As String
        Public Property Incoterms As String
        Public Property Incoterms_Ds As String
        Public Property Idioma_cbte As Short
        Public Property Items As Item()
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class Permiso
        Public Property Id_permiso As String
        Public Property Dst_merc As Integer
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class Cmp_asoc
        ''' <summary>
        ''' The element name is CBte_tipo with a capital B, exactly as spelled here; renaming the
        ''' property would rename the XML element.
        ''' </summary>
        Public Property CBte_tipo As Short
        Public Property Cbte_punto_vta As Short
        Public Property Cbte_nro As Long
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class Item
        ''' <summary>
        ''' Item values are stored as given; nothing here computes Pro_total_item from Pro_qty and
        ''' Pro_precio_uni.
        ''' </summary>
        Public Property Pro_codigo As String
        Public Property Pro_ds As String
        Public Property Pro_qty As Double
        ''' <summary>
        ''' Integer, while ClsFEXResponse_UMed.Umed_Id is Short, so an id read from that list widens
        ''' without loss.
        ''' </summary>
        Public Property Pro_umed As Integer
        Public Property Pro_precio_uni As Double
        Public Property Pro_total_item As Double
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXErr
        ''' <summary>
        ''' Error shape shared by every response type in this namespace except DummyResponse.
        ''' ErrCode stays 0 when the reply has FEXErr but no code element.
        ''' </summary>
        Public Property ErrCode As Integer
        Public Property ErrMsg As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXEvents
        ''' <summary>
        ''' Kept apart from FEXErr, so a reply can carry events without an error, an error without
        ''' events, or both.
        ''' </summary>
        Public Property EventCode As Integer
        Public Property EventMsg As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponseAuthorize
        ''' <summary>
        ''' FEXResultAuth, FEXErr and FEXEvents each stay Nothing when the reply omits them, so
        ''' check them before reading their members.
        ''' </summary>
        Public Property FEXResultAuth As ClsFEXOutAuthorize
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXOutAuthorize
        ''' <summary>
        ''' Reply to FEXAuthorize. It repeats Id, Tipo_cbte, Punto_vta and Cbte_nro with the
        ''' request's types, and adds Cuit as a Long. Cae, Fch_venc_Cae, Fch_cbte, Resultado,
        ''' Reproceso and Motivos_Obs are strings.
        ''' </summary>
        Public Property Id As Long
        Public Property Cuit As Long
        Public Property Tipo_cbte As Short
        Public Property Punto_vta As Short
        Public Property Cbte_nro As Long
        Public Property Cae As String
        Public Property Fch_venc_Cae As String
        Public Property Fch_cbte As String
        Public Property Resultado As String
        Public Property Reproceso As String
        Public Property Motivos_Obs As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXGetCMPResponse
        ''' <summary>
        ''' Same three-part shape as FEXResponseAuthorize, with the voucher found in FEXResultGet.
        ''' </summary>
        Public Property FEXResultGet As ClsFEXGetCMPR
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXGetCMPR
        ''' <summary>
        ''' Holds all twenty-four fields of ClsFEXRequest with the same names and types, so a
        ''' voucher read back can be compared field by field with what was sent.
        ''' </summary>
        Public Property Id As Long
        Public Property Fecha_cbte As String
        Public Property Tipo_cbte As Short
        Public Property Punto_vta As Short
        Public Property Cbte_nro As Long
        Public Property Tipo_expo As Short
        Public Property Permiso_existente As String
        Public Property Permisos As Permiso()
        Public Property Dst_cmp As Short
        Public Property Cliente As String
        Public Property Cuit_pais_cliente As Long
        Public Property Domicilio_cliente As String
        Public Property Id_impositivo As String
        Public Property Moneda_Id As String
        Public Property Moneda_ctz As Double
        Public Property Obs_comerciales As String
        Public Property Imp_total As Double
        Public Property Obs As String
        Public Property Cmps_asoc As Cmp_asoc()
        Public Property Forma_pago As String
        Public Property Incoterms As String
        Public Property Incoterms_Ds As String
        Public Property Idioma_cbte As Short
        Public Property Items As Item()
        ''' <summary>
        ''' The five trailing fields, Fecha_cbte_cae, Fch_venc_Cae, Cae, Resultado and Motivos_Obs,
        ''' are all strings; nothing here parses them.
        ''' </summary>
        Public Property Fecha_cbte_cae As String
        Public Property Fch_venc_Cae As String
        Public Property Cae As String
        Public Property Resultado As String
        Public Property Motivos_Obs As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponseLast_CMP
        ''' <summary>
        ''' Uses the property name FEXResult_LastCMP, not the FEXResultGet used by most other
        ''' responses.
        ''' </summary>
        Public Property FEXResult_LastCMP As ClsFEX_LastCMP_Response
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEX_LastCMP_Response
        ''' <summary>
        ''' Cbte_nro is Long and Cbte_fecha a plain string. They stay 0 and Nothing when the reply
        ''' omits them.
        ''' </summary>
        Public Property Cbte_nro As Long
        Public Property Cbte_fecha As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_LastID
        ''' <summary>
        ''' FEXResultGet here is a single object, unlike the arrays returned by the parameter lists.
        ''' </summary>
        Public Property FEXResultGet As ClsFEXResponse_LastID
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_LastID
        Public Property Id As Long
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_CheckPermiso
        ''' <summary>
        ''' A single ClsFEXResponse_CheckPermiso, with the error and events alongside it.
        ''' </summary>
        Public Property FEXResultGet As ClsFEXResponse_CheckPermiso
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_CheckPermiso
        ''' <summary>
        ''' Returned as a raw string; nothing here maps it to a Boolean.
        ''' </summary>
        Public Property Status As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_Ctz
        Public Property FEXResultGet As ClsFEXResponse_Ctz
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_Ctz
        ''' <summary>
        ''' Mon_ctz is Double and Mon_fecha a plain string. The currency id is not echoed back, so
        ''' callers must keep the Mon_id they asked for.
        ''' </summary>
        Public Property Mon_ctz As Double
        Public Property Mon_fecha As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_Mon
        ''' <summary>
        ''' FEXResultGet is an array of currencies, and stays Nothing when the reply leaves the list
        ''' out.
        ''' </summary>
        Public Property FEXResultGet As ClsFEXResponse_Mon()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_Mon
        ''' <summary>
        ''' Ids and validity dates are strings; no filtering by date happens here.
        ''' </summary>
        Public Property Mon_Id As String
        Public Property Mon_Ds As String
        Public Property Mon_vig_desde As String
        Public Property Mon_vig_hasta As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_Umed
        Public Property FEXResultGet As ClsFEXResponse_UMed()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_UMed
        ''' <summary>
        ''' Umed_Id is Short, the same id type as Idi_Id, Tex_Id and Cbte_Id.
        ''' </summary>
        Public Property Umed_Id As Short
        Public Property Umed_Ds As String
        Public Property Umed_vig_desde As String
        Public Property Umed_vig_hasta As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_Idi
        Public Property FEXResultGet As ClsFEXResponse_Idi()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_Idi
        Public Property Idi_Id As Short
        Public Property Idi_Ds As String
        Public Property Idi_vig_desde As String
        Public Property Idi_vig_hasta As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_Tex
        Public Property FEXResultGet As ClsFEXResponse_Tex()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_Tex
        Public Property Tex_Id As Short
        Public Property Tex_Ds As String
        Public Property Tex_vig_desde As String
        Public Property Tex_vig_hasta As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_Tipo_Cbte
        Public Property FEXResultGet As ClsFEXResponse_Tipo_Cbte()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_Tipo_Cbte
        ''' <summary>
        ''' Same four-part layout as the other lists: a Short id, a description, and validity dates
        ''' as strings.
        ''' </summary>
        Public Property Cbte_Id As Short
        Public Property Cbte_Ds As String
        Public Property Cbte_vig_desde As String
        Public Property Cbte_vig_hasta As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_DST_cuit
        Public Property FEXResultGet As ClsFEXResponse_DST_cuit()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_DST_cuit
        ''' <summary>
        ''' DST_CUIT is Long here, the same type as ClsFEXRequest.Cuit_pais_cliente.
        ''' </summary>
        Public Property DST_CUIT As Long
        Public Property DST_Ds As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_DST_pais
        Public Property FEXResultGet As ClsFEXResponse_DST_pais()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_DST_pais
        ''' <summary>
        ''' DST_Codigo is a string, unlike the Short ids of the Idiomas, UMed, Tipo_Expo and
        ''' Tipo_Cbte lists.
        ''' </summary>
        Public Property DST_Codigo As String
        Public Property DST_Ds As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_PtoVenta
        Public Property FEXResultGet As ClsFEXResponse_PtoVenta()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_PtoVenta
        Public Property Pve_Nro As Short
        ''' <summary>
        ''' Pve_Bloqueado and Pve_FchBaja are plain strings; nothing here decides from them whether
        ''' a point of sale can be used.
        ''' </summary>
        Public Property Pve_Bloqueado As String
        Public Property Pve_FchBaja As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class FEXResponse_Inc
        Public Property FEXResultGet As ClsFEXResponse_Inc()
        Public Property FEXErr As ClsFEXErr
        Public Property FEXEvents As ClsFEXEvents
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class ClsFEXResponse_Inc
        Public Property Inc_Id As String
        Public Property Inc_Ds As String
        Public Property Inc_vig_desde As String
        Public Property Inc_vig_hasta As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ar.gov.afip.dif.fex/")> _
    Partial Public Class DummyResponse
        ''' <summary>
        ''' The only response type here without FEXErr or FEXEvents. It is a separate type from
        ''' WSFE.DummyResponse, whose properties are lowercase.
        ''' </summary>
        Public Property AppServer As String
        Public Property DbServer As String
        Public Property AuthServer As String
    End Class

End Namespace
