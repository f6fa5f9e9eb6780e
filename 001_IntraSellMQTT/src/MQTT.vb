Imports IntraSell_DLL
Imports uPLibrary.Networking.M2Mqtt
Imports uPLibrary.Networking.M2Mqtt.Messages

''' <summary>
''' The broker address is a public shared field, so other code can change it before the next client
''' is created.
''' </summary>
Module MQTT
    Public MQTT_BROKER_ADDRESS As String = "mqtt.broker.example"

    ''' <summary>
    ''' erzeugt die Verbindung zum MQTT-Broker und abboniert die Topic
    ''' </summary>
    Public Function CreateClient(ByVal appName As String, ByVal mandant As String, ByVal topic As String) As MqttClient
        Try
            WriteLog("MQTT CreateClient " & MQTT_BROKER_ADDRESS & ", Topic " & topic)

            Dim newClient As New MqttClient(MQTT_BROKER_ADDRESS)
            ' The fresh GUID makes each call use its own client ID, so several instances with the
            ' same app name and mandant connect with different IDs.
            Dim clientID = appName & "_" & mandant & "_" & Guid.NewGuid.ToString()

            newClient.Connect(clientID)

            ' Subscribes with at-least-once delivery, so a message can arrive more than once.
            newClient.Subscribe(New String() {topic}, New Byte() {MqttMsgBase.QOS_LEVEL_AT_LEAST_ONCE})
            Return newClient
        Catch ex As Exception
            Debug.WriteLine("Error in CreateClient " & ex.ToString)
            WriteLog(ex)
        End Try
        ' If connecting or subscribing fails, the error is only logged and Nothing comes back, so
        ' callers have to check for Nothing.
        Return Nothing
    End Function

End Module
