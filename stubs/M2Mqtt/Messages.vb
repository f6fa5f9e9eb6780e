Namespace uPLibrary.Networking.M2Mqtt.Messages

    Public Class MqttMsgBase
        Public Const QOS_LEVEL_AT_LEAST_ONCE As Byte = 1
        Public Const QOS_LEVEL_EXACTLY_ONCE As Byte = 2
    End Class

    ''' <summary>
    ''' Unlike M2Mqtt's class, this one carries only the payload, with no topic.
    ''' </summary>
    Public Class MqttMsgPublishEventArgs
        Inherits EventArgs

        Public Sub New(message As Byte())
            Me.Message = message
        End Sub

        Public ReadOnly Property Message As Byte()
    End Class

End Namespace
