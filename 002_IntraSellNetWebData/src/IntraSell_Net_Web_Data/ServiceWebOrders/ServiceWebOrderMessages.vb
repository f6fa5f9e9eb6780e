Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization
Imports System.ServiceModel

' Message contracts of ServiceWebOrderSoap, in svcutil's form for the asmx service: each
' operation sends a Request whose Body is the operation's element and gets a Response whose Body
' is the <Op>Response element, all in the namespace http://tempuri.org/.
Namespace IntraSell_Net_Web_Data.ServiceWebOrders

    ''' <summary>
    ''' ArrayOfString serializes as an ArrayOfString element with one string child per item, both in
    ''' the tempuri namespace. Because it is a List(Of String), callers fill and read it like any
    ''' list, and an empty list still sends the outer element with no children.
    ''' </summary>
    <CollectionDataContract(Name:="ArrayOfString", [Namespace]:="http://tempuri.org/", ItemName:="string")>
    Public Class ArrayOfString
        Inherits System.Collections.Generic.List(Of String)
    End Class

    ''' <summary>
    ''' IsWrapped:=False puts the body member directly into the SOAP body with no wrapper of its
    ''' own. That is why the member's Name, here ListOrders, supplies the operation element. Every
    ''' request and response class below follows this same pattern.
    ''' </summary>
    <MessageContract(IsWrapped:=False)>
    Public Class ListOrdersRequest
        ''' <summary>
        ''' Changing Name or Namespace here changes the element written into the SOAP body. The
        ''' message would then no longer carry the operation's element.
        ''' </summary>
        <MessageBodyMember(Name:="ListOrders", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As ListOrdersRequestBody
    End Class

    ''' <summary>
    ''' The outer element comes from the MessageBodyMember name. What this attribute contributes is
    ''' the Namespace, which qualifies the child elements such as mandant.
    ''' </summary>
    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class ListOrdersRequestBody
        ''' <summary>
        ''' DataMember sets no Name, so the field name becomes the element name exactly as written,
        ''' case included. EmitDefaultValue:=False leaves the element out when mandant is Nothing,
        ''' rather than sending a nil element.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public mandant As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ListOrdersResponse
        <MessageBodyMember(Name:="ListOrdersResponse", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As ListOrdersResponseBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class ListOrdersResponseBody
        ''' <summary>
        ''' If the response has no ListOrdersResult element, the field stays Nothing. Code that
        ''' unwraps it can therefore get Nothing rather than an empty list.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public ListOrdersResult As ArrayOfString
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class GetOrderRequest
        <MessageBodyMember(Name:="GetOrder", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As GetOrderRequestBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class GetOrderRequestBody
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public mandant As String
        ''' <summary>
        ''' Order places mandant before filename in the message. Renumbering changes the element
        ''' sequence that the other side sees.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Order:=1)>
        Public filename As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class GetOrderResponse
        <MessageBodyMember(Name:="GetOrderResponse", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As GetOrderResponseBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class GetOrderResponseBody
        ''' <summary>
        ''' If the service omits this element, GetOrderResult stays Nothing.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public GetOrderResult As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ConfirmOrderRequest
        <MessageBodyMember(Name:="ConfirmOrder", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As ConfirmOrderRequestBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class ConfirmOrderRequestBody
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public mandant As String
        <DataMember(EmitDefaultValue:=False, Order:=1)>
        Public filename As String
        <DataMember(EmitDefaultValue:=False, Order:=2)>
        Public info As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ConfirmOrderResponse
        <MessageBodyMember(Name:="ConfirmOrderResponse", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As ConfirmOrderResponseBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class ConfirmOrderResponseBody
        ''' <summary>
        ''' Boolean results have no EmitDefaultValue:=False, so a False answer is still written as
        ''' an element. A missing element reads as False, the Boolean default.
        ''' </summary>
        <DataMember(Order:=0)>
        Public ConfirmOrderResult As Boolean
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class UploadCatalogRequest
        <MessageBodyMember(Name:="UploadCatalog", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As UploadCatalogRequestBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class UploadCatalogRequestBody
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public mandant As String
        ''' <summary>
        ''' The whole catalog travels as one text element inside a single message, not in parts.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Order:=1)>
        Public newCatalog As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class UploadCatalogResponse
        <MessageBodyMember(Name:="UploadCatalogResponse", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As UploadCatalogResponseBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class UploadCatalogResponseBody
        <DataMember(Order:=0)>
        Public UploadCatalogResult As Boolean
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class UploadCatalogMediaRequest
        <MessageBodyMember(Name:="UploadCatalogMedia", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As UploadCatalogMediaRequestBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class UploadCatalogMediaRequestBody
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public mandant As String
        ''' <summary>
        ''' A Byte() member is written as base64 text inside newCatalog. Nothing omits the element,
        ''' while an empty array is still sent as an empty element.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Order:=1)>
        Public newCatalog As Byte()
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class UploadCatalogMediaResponse
        <MessageBodyMember(Name:="UploadCatalogMediaResponse", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As UploadCatalogMediaResponseBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class UploadCatalogMediaResponseBody
        <DataMember(Order:=0)>
        Public UploadCatalogMediaResult As Boolean
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ListCommandsRequest
        <MessageBodyMember(Name:="ListCommands", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As ListCommandsRequestBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class ListCommandsRequestBody
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public mandant As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ListCommandsResponse
        <MessageBodyMember(Name:="ListCommandsResponse", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As ListCommandsResponseBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class ListCommandsResponseBody
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public ListCommandsResult As ArrayOfString
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ConfirmCommandsAcceptedRequest
        <MessageBodyMember(Name:="ConfirmCommandsAccepted", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As ConfirmCommandsAcceptedRequestBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class ConfirmCommandsAcceptedRequestBody
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public mandant As String
        ''' <summary>
        ''' Each confirmed command becomes its own string element inside receivedCommands. Nothing
        ''' omits the element entirely.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Order:=1)>
        Public receivedCommands As ArrayOfString
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class ConfirmCommandsAcceptedResponse
        <MessageBodyMember(Name:="ConfirmCommandsAcceptedResponse", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As ConfirmCommandsAcceptedResponseBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class ConfirmCommandsAcceptedResponseBody
        <DataMember(Order:=0)>
        Public ConfirmCommandsAcceptedResult As Boolean
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class UploadFileRequest
        <MessageBodyMember(Name:="UploadFile", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As UploadFileRequestBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class UploadFileRequestBody
        <DataMember(EmitDefaultValue:=False, Order:=0)>
        Public mandant As String
        ''' <summary>
        ''' This member is fileName with a capital N, unlike filename in GetOrder and ConfirmOrder.
        ''' Element names are case sensitive, so each body has to keep its own spelling.
        ''' </summary>
        <DataMember(EmitDefaultValue:=False, Order:=1)>
        Public fileName As String
        <DataMember(EmitDefaultValue:=False, Order:=2)>
        Public fileContent As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class UploadFileResponse
        <MessageBodyMember(Name:="UploadFileResponse", [Namespace]:="http://tempuri.org/", Order:=0)>
        Public Body As UploadFileResponseBody
    End Class

    <DataContract([Namespace]:="http://tempuri.org/")>
    Public Class UploadFileResponseBody
        <DataMember(Order:=0)>
        Public UploadFileResult As Boolean
    End Class

End Namespace
