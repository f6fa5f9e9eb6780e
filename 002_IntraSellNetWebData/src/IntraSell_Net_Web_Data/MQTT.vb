' Connects to the MQTT broker and subscribes to one topic at QoS 2, then returns the connected
' client so the caller can attach its own message handler. Any exception during connect or
' subscribe is logged, and the caller gets Nothing.
Imports System.Diagnostics
Imports uPLibrary.Networking.M2Mqtt
Imports uPLibrary.Networking.M2Mqtt.Messages

Imports IntraSell_Net_Base
Imports IntraSell_DLL.ModuleLog

Namespace IntraSell_Net_Web_Data

Module MQTT
    ''' <summary>
    ''' Broker host for every client CreateClient builds. It is public, so a change applies to the
    ''' next CreateClient call.
    ''' </summary>
    Public MQTT_BROKER_ADDRESS As String = "mqtt.broker.example"


    Public Function CreateClient(mandant As String, topic As String) As MqttClient
        Try
            Log("MQTT CreateClient " & MQTT_BROKER_ADDRESS & ", Topic " & topic)
            Dim client As New MqttClient(MQTT_BROKER_ADDRESS)
            ' The GUID suffix gives each call its own client ID. Under MQTT, two clients with the
            ' same ID would knock each other off the broker.
            Dim clientId As String = "IntraSell_WebOrder_Client_" + mandant + "_" + Guid.NewGuid.ToString
            client.Connect(clientId)
            client.Subscribe(New String() {topic}, New Byte() {MqttMsgBase.QOS_LEVEL_EXACTLY_ONCE})
            Return client
        Catch ex As Exception
            Debug.WriteLine("Error in Subscribe" & vbCrLf & ex.ToString)
            WriteLog(ex)
        End Try
        ' Reached only after an exception, so callers must handle Nothing.
        Return Nothing
    End Function

End Module
End Namespace
