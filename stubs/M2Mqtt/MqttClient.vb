' A small replacement for the M2Mqtt MQTT client. It holds only the members the program calls and
' speaks MQTT 3.1.1 over TCP (port 1883, clean session, keep-alive 60 s).
Imports System.Collections.Generic
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports uPLibrary.Networking.M2Mqtt.Messages

Namespace uPLibrary.Networking.M2Mqtt

    Public Class MqttClient
        Private Const Port As Integer = 1883
        Private Const KeepAliveSeconds As Integer = 60

        Private ReadOnly _host As String
        Private ReadOnly _connectLock As New Object()
        Private ReadOnly _sendLock As New Object()
        Private ReadOnly _qos2Received As New HashSet(Of Integer)
        Private _tcp As TcpClient
        Private _stream As NetworkStream
        Private _timer As Timer
        Private _generation As Integer
        Private _connected As Boolean
        Private _clientId As String
        Private _nextId As Integer
        Private _lastSent As DateTime
        Private _pingSent As DateTime?

        Public Event MqttMsgPublishReceived(sender As Object, e As MqttMsgPublishEventArgs)
        Public Event ConnectionClosed(sender As Object, e As EventArgs)

        Public Sub New(brokerHostName As String)
            _host = brokerHostName
        End Sub

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return _connected
            End Get
        End Property

        Public ReadOnly Property ClientId As String
            Get
                Return _clientId
            End Get
        End Property

        ''' <summary>
        ''' Connects (or reconnects) with a clean session: the broker keeps no subscriptions from an
        ''' earlier connection. Returns the broker's CONNACK code: 0 when connected; a broker that
        ''' can't be reached gives 3 (server unavailable). IsConnected tells the outcome.
        ''' </summary>
        Public Function Connect(clientId As String) As Byte
            SyncLock _connectLock
                _generation += 1
                _connected = False
                CloseSocket()
                Dim gen As Integer = _generation
                _clientId = clientId
                Dim tcp As New TcpClient()
                Try
                    tcp.Connect(_host, Port)
                    tcp.ReceiveTimeout = 10000
                    Dim s As NetworkStream = tcp.GetStream()
                    Dim body As New MemoryStream()
                    WriteString(body, "MQTT")
                    body.Write(New Byte() {4, 2, 0, KeepAliveSeconds}, 0, 4)
                    WriteString(body, clientId)
                    Send(s, &H10, body.ToArray())
                    Dim header As Byte
                    Dim data As Byte() = ReadPacket(s, header)
                    If header <> &H20 OrElse data.Length < 2 Then Throw New IOException("MQTT broker sent no CONNACK")
                    If data(1) <> 0 Then
                        tcp.Close()
                        Return data(1)
                    End If
                    tcp.ReceiveTimeout = 0
                    _tcp = tcp
                    _stream = s
                    _pingSent = Nothing
                    SyncLock _qos2Received
                        _qos2Received.Clear()
                    End SyncLock
                    _connected = True
                    Dim reader As New Thread(Sub() ReadLoop(gen, s))
                    reader.IsBackground = True
                    reader.Start()
                    _timer = New Timer(Sub(o) KeepAlive(gen, s), Nothing, 1000, 1000)
                    Return data(1)
                Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is IOException
                    tcp.Close()
                    ' M2Mqtt throws MqttConnectionException when the broker can't be reached,
                    ' while this stub returns 3 instead.
                    Return 3
                End Try
            End SyncLock
        End Function

        Public Function Subscribe(topics As String(), qosLevels As Byte()) As UShort
            Dim list As New List(Of KeyValuePair(Of String, Byte))
            For i As Integer = 0 To topics.Length - 1
                list.Add(New KeyValuePair(Of String, Byte)(topics(i), qosLevels(i)))
            Next
            SyncLock _connectLock
                If Not _connected Then Throw New IOException("MQTT client is not connected")
                Return SendSubscribe(_stream, list)
            End SyncLock
        End Function

        Public Sub Disconnect()
            SyncLock _connectLock
                _generation += 1
                If _connected Then
                    Try
                        Send(_stream, &HE0, New Byte() {})
                    Catch
                    End Try
                End If
                _connected = False
                CloseSocket()
            End SyncLock
        End Sub

        Private Function SendSubscribe(s As NetworkStream, list As List(Of KeyValuePair(Of String, Byte))) As UShort
            Dim id As Integer
            SyncLock _sendLock
                _nextId = If(_nextId >= 65535, 1, _nextId + 1)
                id = _nextId
            End SyncLock
            Dim body As New MemoryStream()
            body.WriteByte(CByte(id >> 8))
            body.WriteByte(CByte(id And 255))
            For Each p In list
                WriteString(body, p.Key)
                body.WriteByte(p.Value)
            Next
            Send(s, &H82, body.ToArray())
            Return CUShort(id)
        End Function

        Private Sub ReadLoop(gen As Integer, s As NetworkStream)
            Try
                Do
                    Dim header As Byte
                    Dim data As Byte() = ReadPacket(s, header)
                    Select Case header >> 4
                        Case 3 ' PUBLISH
                            HandlePublish(s, header, data)
                        Case 6 ' PUBREL: forget the id, answer PUBCOMP
                            SyncLock _qos2Received
                                _qos2Received.Remove(data(0) * 256 + data(1))
                            End SyncLock
                            Send(s, &H70, New Byte() {data(0), data(1)})
                        Case 13 ' PINGRESP
                            SyncLock _sendLock
                                _pingSent = Nothing
                            End SyncLock
                    End Select
                Loop
            Catch
            End Try
            Drop(gen)
        End Sub

        Private Sub HandlePublish(s As NetworkStream, header As Byte, data As Byte())
            Dim qos As Integer = (header >> 1) And 3
            Dim pos As Integer = 2 + data(0) * 256 + data(1)
            Dim idBytes As Byte() = Nothing
            If qos > 0 Then
                idBytes = New Byte() {data(pos), data(pos + 1)}
                pos += 2
            End If
            Dim payload(data.Length - pos - 1) As Byte
            Array.Copy(data, pos, payload, 0, payload.Length)
            Dim deliver As Boolean = True
            If qos = 2 Then
                SyncLock _qos2Received
                    deliver = _qos2Received.Add(idBytes(0) * 256 + idBytes(1))
                End SyncLock
            End If
            If deliver Then
                Try
                    RaiseEvent MqttMsgPublishReceived(Me, New MqttMsgPublishEventArgs(payload))
                Catch
                End Try
            End If
            If qos = 1 Then Send(s, &H40, idBytes)
            If qos = 2 Then Send(s, &H50, idBytes)
        End Sub

        Private Sub KeepAlive(gen As Integer, s As NetworkStream)
            Dim lost As Boolean = False
            SyncLock _sendLock
                If gen <> _generation Then Return
                If _pingSent.HasValue Then
                    lost = (DateTime.UtcNow - _pingSent.Value).TotalSeconds >= KeepAliveSeconds
                ElseIf (DateTime.UtcNow - _lastSent).TotalSeconds >= KeepAliveSeconds Then
                    Try
                        Send(s, &HC0, New Byte() {})
                        _pingSent = DateTime.UtcNow
                    Catch
                        lost = True
                    End Try
                End If
            End SyncLock
            If lost Then Drop(gen)
        End Sub

        Private Sub Drop(gen As Integer)
            SyncLock _connectLock
                If gen <> _generation OrElse Not _connected Then Return
                _connected = False
                CloseSocket()
            End SyncLock
            Try
                RaiseEvent ConnectionClosed(Me, EventArgs.Empty)
            Catch
            End Try
        End Sub

        Private Sub CloseSocket()
            If _timer IsNot Nothing Then _timer.Dispose()
            If _tcp IsNot Nothing Then _tcp.Close()
            _timer = Nothing
            _tcp = Nothing
            _stream = Nothing
        End Sub

        Private Sub Send(s As NetworkStream, header As Byte, body As Byte())
            Dim packet As New MemoryStream()
            packet.WriteByte(header)
            Dim length As Integer = body.Length
            Do
                Dim b As Integer = length Mod 128
                length \= 128
                If length > 0 Then b = b Or 128
                packet.WriteByte(CByte(b))
            Loop While length > 0
            packet.Write(body, 0, body.Length)
            SyncLock _sendLock
                s.Write(packet.ToArray(), 0, CInt(packet.Length))
                _lastSent = DateTime.UtcNow
            End SyncLock
        End Sub

        Private Shared Function ReadPacket(s As NetworkStream, ByRef header As Byte) As Byte()
            header = ReadExact(s, 1)(0)
            Dim length As Integer = 0
            Dim shift As Integer = 0
            Do
                Dim b As Byte = ReadExact(s, 1)(0)
                length = length Or ((CInt(b) And 127) << shift)
                If (b And 128) = 0 Then Exit Do
                shift += 7
                If shift > 21 Then Throw New IOException("Bad MQTT packet length")
            Loop
            Return ReadExact(s, length)
        End Function

        Private Shared Function ReadExact(s As NetworkStream, count As Integer) As Byte()
            Dim buffer(count - 1) As Byte
            Dim pos As Integer = 0
            While pos < count
                Dim n As Integer = s.Read(buffer, pos, count - pos)
                If n <= 0 Then Throw New IOException("MQTT connection closed")
                pos += n
            End While
            Return buffer
        End Function

        Private Shared Sub WriteString(ms As MemoryStream, text As String)
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(text)
            ms.WriteByte(CByte(bytes.Length >> 8))
            ms.WriteByte(CByte(bytes.Length And 255))
            ms.Write(bytes, 0, bytes.Length)
        End Sub
    End Class

End Namespace
