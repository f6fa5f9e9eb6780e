' Declares the SOAP contract that a WCF client channel uses to call an order web service: listing,
' fetching and confirming orders, uploading catalog data, media and files, and listing and
' confirming commands. Each operation sends one request object and gets back one response object
' of the matching name. Callers build the request type named after the operation and read the
' result from its response type. The contract holds no state and sets no call order.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace IntraSell_Net_Web_Data.ServiceWebOrders
    
    ''' <summary>
    ''' ConfigurationName must match the contract name of the client endpoint in the application's
    ''' configuration, or a channel cannot be built from that configuration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceWebOrders.ServiceWebOrderSoap")>  _
    Public Interface ServiceWebOrderSoap
        
        ''' <summary>
        ''' The Action header picks the server operation; ReplyAction "*" means the reply's action
        ''' is not checked.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ListOrders", ReplyAction:="*")>  _
        Function ListOrders(ByVal request As ListOrdersRequest) As ListOrdersResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetOrder", ReplyAction:="*")>  _
        Function GetOrder(ByVal request As GetOrderRequest) As GetOrderResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmOrder", ReplyAction:="*")>  _
        Function ConfirmOrder(ByVal request As ConfirmOrderRequest) As ConfirmOrderResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UploadCatalog", ReplyAction:="*")>  _
        Function UploadCatalog(ByVal request As UploadCatalogRequest) As UploadCatalogResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UploadCatalogMedia", ReplyAction:="*")>  _
        Function UploadCatalogMedia(ByVal request As UploadCatalogMediaRequest) As UploadCatalogMediaResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ListCommands", ReplyAction:="*")>  _
        Function ListCommands(ByVal request As ListCommandsRequest) As ListCommandsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ConfirmCommandsAccepted", ReplyAction:="*")>  _
        Function ConfirmCommandsAccepted(ByVal request As ConfirmCommandsAcceptedRequest) As ConfirmCommandsAcceptedResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UploadFile", ReplyAction:="*")>  _
        Function UploadFile(ByVal request As UploadFileRequest) As UploadFileResponse
    End Interface
    
End Namespace
