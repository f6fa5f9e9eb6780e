' Builds the SOAP client for the web-order service from the WEBORDER_BASEURL variable. Each
' GetClient call reads the variable again and returns a new client.
Imports System.ServiceModel

Imports IntraSell_DLL.FunctionsVars
Imports IntraSell_Net_Base

Namespace IntraSell_Net_Web_Data
Module ModuleService

    Public Function GetEndPoint() As System.ServiceModel.EndpointAddress
        ' WEBORDER_BASEURL ends in "/", as both constants do. For example, base "X/" gives
        ' "X/API/ServiceWebOrder.asmx".
        Dim urlString As String = VarValue("WEBORDER_BASEURL") & "API/ServiceWebOrder.asmx"
        Return New EndpointAddress(urlString)
    End Function

    Public Function GetClient() As ServiceWebOrders.ServiceWebOrderSoapClient
        ' Default BasicHttpBinding, so message size and timeout limits are the binding's defaults.
        Dim binding As System.ServiceModel.BasicHttpBinding = New System.ServiceModel.BasicHttpBinding()
        Dim endpoint As System.ServiceModel.EndpointAddress = GetEndPoint()
        Return New ServiceWebOrders.ServiceWebOrderSoapClient(binding, endpoint)
    End Function

End Module
End Namespace
