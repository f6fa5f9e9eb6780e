' A client proxy for a SOAP order service built on the WCF ClientBase, whose single Channel
' carries every call made through one instance. Each service operation appears twice: a
' request-message form that implements the service interface and hands the message straight to
' Channel, and a convenience overload that packs plain arguments into a new request body, calls
' the request form through the interface and returns only the result field. The constructors only
' choose how the endpoint is found, so the choice of constructor fixes the binding and address for
' the instance's lifetime. No member catches errors, so communication failures and service faults
' reach the caller.
Option Strict On
Option Explicit On

Imports System

Namespace IntraSell_Net_Web_Data.ServiceWebOrders
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ServiceWebOrderSoapClient
        Inherits System.ServiceModel.ClientBase(Of IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap)
        Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap
        
        ''' <summary>
        ''' The endpoint, binding and address are read from the application configuration for this
        ''' contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Uses the configuration endpoint element with this name.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding settings from the named configuration endpoint but sends to the URI given
        ''' here instead of the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file: binding and address are supplied entirely in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the interface's ListOrders under another name, so a call to ListOrders on the
        ''' class resolves to the string overload below. The request form is hidden from normal
        ''' IntelliSense listings.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ServiceWebOrders_ServiceWebOrderSoap_ListOrders(ByVal request As IntraSell_Net_Web_Data.ServiceWebOrders.ListOrdersRequest) As IntraSell_Net_Web_Data.ServiceWebOrders.ListOrdersResponse Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap.ListOrders
            ' Channel is the proxy that ClientBase owns for this instance and opens on first use.
            ' Any service or transport exception passes through unhandled.
            Return MyBase.Channel.ListOrders(request)
        End Function
        
        ''' <summary>
        ''' Wraps the mandant string into a ListOrdersRequest and unwraps ListOrdersResult. Callers
        ''' never deal with the message types directly.
        ''' </summary>
        Public Function ListOrders(ByVal mandant As String) As IntraSell_Net_Web_Data.ServiceWebOrders.ArrayOfString
            Dim inValue As IntraSell_Net_Web_Data.ServiceWebOrders.ListOrdersRequest = New IntraSell_Net_Web_Data.ServiceWebOrders.ListOrdersRequest()
            ' Every call builds a fresh request and body, so no data carries over between calls on
            ' the same client.
            inValue.Body = New IntraSell_Net_Web_Data.ServiceWebOrders.ListOrdersRequestBody()
            inValue.Body.mandant = mandant
            ' The interface cast is required because the class exposes no ListOrders that takes a
            ' request object. Through the interface, dispatch reaches the renamed implementing
            ' member above.
            Dim retVal As IntraSell_Net_Web_Data.ServiceWebOrders.ListOrdersResponse = CType(Me,IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap).ListOrders(inValue)
            ' Only the result field of the response body is returned. The rest of the response
            ' message is dropped.
            Return retVal.Body.ListOrdersResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetOrder(ByVal request As IntraSell_Net_Web_Data.ServiceWebOrders.GetOrderRequest) As IntraSell_Net_Web_Data.ServiceWebOrders.GetOrderResponse Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap.GetOrder
            Return MyBase.Channel.GetOrder(request)
        End Function
        
        ''' <summary>
        ''' Shares its name with the request form above, and the overloads are told apart by
        ''' parameter types. Returns the order content as the service's result string.
        ''' </summary>
        Public Function GetOrder(ByVal mandant As String, ByVal filename As String) As String
            Dim inValue As IntraSell_Net_Web_Data.ServiceWebOrders.GetOrderRequest = New IntraSell_Net_Web_Data.ServiceWebOrders.GetOrderRequest()
            inValue.Body = New IntraSell_Net_Web_Data.ServiceWebOrders.GetOrderRequestBody()
            inValue.Body.mandant = mandant
            inValue.Body.filename = filename
            ' Through the interface this lands on the request-form GetOrder above, which forwards
            ' to Channel.
            Dim retVal As IntraSell_Net_Web_Data.ServiceWebOrders.GetOrderResponse = CType(Me,IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap).GetOrder(inValue)
            Return retVal.Body.GetOrderResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmOrder(ByVal request As IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmOrderRequest) As IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmOrderResponse Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap.ConfirmOrder
            Return MyBase.Channel.ConfirmOrder(request)
        End Function
        
        ''' <summary>
        ''' Sends the mandant, the order filename and a free-text info string. The service reports
        ''' its outcome as a Boolean, and a False result is returned as is rather than raised as an
        ''' error.
        ''' </summary>
        Public Function ConfirmOrder(ByVal mandant As String, ByVal filename As String, ByVal info As String) As Boolean
            Dim inValue As IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmOrderRequest = New IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmOrderRequest()
            inValue.Body = New IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmOrderRequestBody()
            inValue.Body.mandant = mandant
            inValue.Body.filename = filename
            inValue.Body.info = info
            Dim retVal As IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmOrderResponse = CType(Me,IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap).ConfirmOrder(inValue)
            ' The caller must test this value; False is the only sign that the service did not
            ' accept the confirmation.
            Return retVal.Body.ConfirmOrderResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadCatalog(ByVal request As IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogRequest) As IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogResponse Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap.UploadCatalog
            Return MyBase.Channel.UploadCatalog(request)
        End Function
        
        ''' <summary>
        ''' The catalog travels as one string in the message body.
        ''' </summary>
        Public Function UploadCatalog(ByVal mandant As String, ByVal newCatalog As String) As Boolean
            Dim inValue As IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogRequest = New IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogRequest()
            inValue.Body = New IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogRequestBody()
            inValue.Body.mandant = mandant
            inValue.Body.newCatalog = newCatalog
            Dim retVal As IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogResponse = CType(Me,IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap).UploadCatalog(inValue)
            Return retVal.Body.UploadCatalogResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadCatalogMedia(ByVal request As IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogMediaRequest) As IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogMediaResponse Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap.UploadCatalogMedia
            Return MyBase.Channel.UploadCatalogMedia(request)
        End Function
        
        ''' <summary>
        ''' Unlike UploadCatalog, the catalog here is a byte array, and it is serialized into the
        ''' SOAP message when the call is made.
        ''' </summary>
        Public Function UploadCatalogMedia(ByVal mandant As String, ByVal newCatalog() As Byte) As Boolean
            Dim inValue As IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogMediaRequest = New IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogMediaRequest()
            inValue.Body = New IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogMediaRequestBody()
            inValue.Body.mandant = mandant
            inValue.Body.newCatalog = newCatalog
            Dim retVal As IntraSell_Net_Web_Data.ServiceWebOrders.UploadCatalogMediaResponse = CType(Me,IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap).UploadCatalogMedia(inValue)
            Return retVal.Body.UploadCatalogMediaResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ServiceWebOrders_ServiceWebOrderSoap_ListCommands(ByVal request As IntraSell_Net_Web_Data.ServiceWebOrders.ListCommandsRequest) As IntraSell_Net_Web_Data.ServiceWebOrders.ListCommandsResponse Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap.ListCommands
            Return MyBase.Channel.ListCommands(request)
        End Function
        
        ''' <summary>
        ''' Follows the same pattern as ListOrders: the interface member has a different name, so
        ''' this string overload is what callers reach by the plain name.
        ''' </summary>
        Public Function ListCommands(ByVal mandant As String) As IntraSell_Net_Web_Data.ServiceWebOrders.ArrayOfString
            Dim inValue As IntraSell_Net_Web_Data.ServiceWebOrders.ListCommandsRequest = New IntraSell_Net_Web_Data.ServiceWebOrders.ListCommandsRequest()
            inValue.Body = New IntraSell_Net_Web_Data.ServiceWebOrders.ListCommandsRequestBody()
            inValue.Body.mandant = mandant
            Dim retVal As IntraSell_Net_Web_Data.ServiceWebOrders.ListCommandsResponse = CType(Me,IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap).ListCommands(inValue)
            Return retVal.Body.ListCommandsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConfirmCommandsAccepted(ByVal request As IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmCommandsAcceptedRequest) As IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmCommandsAcceptedResponse Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap.ConfirmCommandsAccepted
            Return MyBase.Channel.ConfirmCommandsAccepted(request)
        End Function
        
        ''' <summary>
        ''' Takes the same ArrayOfString type that ListCommands returns, so a received list can be
        ''' passed back without conversion.
        ''' </summary>
        Public Function ConfirmCommandsAccepted(ByVal mandant As String, ByVal receivedCommands As IntraSell_Net_Web_Data.ServiceWebOrders.ArrayOfString) As Boolean
            Dim inValue As IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmCommandsAcceptedRequest = New IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmCommandsAcceptedRequest()
            inValue.Body = New IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmCommandsAcceptedRequestBody()
            inValue.Body.mandant = mandant
            inValue.Body.receivedCommands = receivedCommands
            Dim retVal As IntraSell_Net_Web_Data.ServiceWebOrders.ConfirmCommandsAcceptedResponse = CType(Me,IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap).ConfirmCommandsAccepted(inValue)
            ' Returns the service's Boolean acknowledgement for the whole list, with no
            ' per-command result.
            Return retVal.Body.ConfirmCommandsAcceptedResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadFile(ByVal request As IntraSell_Net_Web_Data.ServiceWebOrders.UploadFileRequest) As IntraSell_Net_Web_Data.ServiceWebOrders.UploadFileResponse Implements IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap.UploadFile
            Return MyBase.Channel.UploadFile(request)
        End Function
        
        ''' <summary>
        ''' Sends a named file whose content is given as a string, scoped like every other call by
        ''' mandant.
        ''' </summary>
        Public Function UploadFile(ByVal mandant As String, ByVal fileName As String, ByVal fileContent As String) As Boolean
            Dim inValue As IntraSell_Net_Web_Data.ServiceWebOrders.UploadFileRequest = New IntraSell_Net_Web_Data.ServiceWebOrders.UploadFileRequest()
            inValue.Body = New IntraSell_Net_Web_Data.ServiceWebOrders.UploadFileRequestBody()
            inValue.Body.mandant = mandant
            inValue.Body.fileName = fileName
            inValue.Body.fileContent = fileContent
            Dim retVal As IntraSell_Net_Web_Data.ServiceWebOrders.UploadFileResponse = CType(Me,IntraSell_Net_Web_Data.ServiceWebOrders.ServiceWebOrderSoap).UploadFile(inValue)
            ' A False result means the service reported failure, while transport or service errors
            ' raise exceptions instead.
            Return retVal.Body.UploadFileResult
        End Function
    End Class
End Namespace
