' Forwards order status changes to the web-order service. Once Init has subscribed to the global
' CommandRequest event, each info or status command for a document is looked up in buchVorgang.
' When the woher value of that document carries the web-order marker, the order id and the
' command's text go to ConfirmOrder. Every failure is logged and swallowed, so the code raising
' the event never sees an exception from here.
Imports IntraSell_DLL

Imports IntraSell_Net_Base
Namespace IntraSell_Net_Web_Data
Public Class ImportAuftragListener
    Public Property UI As Windows.Forms.UserControl

    ''' <summary>
    ''' Each call adds another subscription, so calling it twice makes every command be handled and
    ''' sent twice; nothing here removes the handler.
    ''' </summary>
    Sub Init()
        AddHandler IntraSell_Net_Base.ModuleGlobal.CommandRequest, AddressOf CommandRequestHandler
    End Sub

    Private Shared Function SqlText(value As String) As String
        ' Nothing is treated as an empty string, giving ''; the escaped value is quoted so it can
        ' be spliced into the query text.
        Return "'" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(value, "")) & "'"
    End Function

    ''' <summary>
    ''' Teil um Auftragsstatus and WebOrder weiterzugeben
    ''' Das funktioniert ohne den Runner zu verwenden
    ''' </summary>
    ''' <param name="cmd"></param>
    Sub CommandRequestHandler(cmd As IntraSellCommand)
        Try
            ' Other command types fall through without any query or call.
            If TypeOf cmd Is IntraSellVorgangCommand Then
                If TypeOf cmd Is IntraSellVorgangInfoCommand Then
                    Dim cmdf = CType(cmd, IntraSell_Net_Base.IntraSellVorgangInfoCommand)

                    ' Nummer and Typ identify the document; the returned text is the woher value
                    ' used below.
                    Dim sql As String = "Select woher from buchVorgang where Nummer = " & SqlText(cmdf.Nummer) & " and Typ=" & SqlText(cmdf.Typ)
                    Dim orderRef As String = FunctionsVars.FirstRow(sql)

                    If orderRef IsNot Nothing Then
                        ' Example: woher "WebOrder:orderid:4711" gives order id "4711"; documents
                        ' without the marker are not forwarded.
                        If orderRef.Contains("WebOrder:orderid:") Then
                            orderRef = orderRef.Replace("WebOrder:orderid:", "")
                            SendOrderStatus(orderRef, cmdf.Info)
                        End If
                    End If

                End If
                If TypeOf cmd Is IntraSellVorgangStatusCommand Then
                    ' Same path as the info branch, but the Status text is sent instead of Info.
                    Dim cmdf = CType(cmd, IntraSell_Net_Base.IntraSellVorgangStatusCommand)

                    Dim sql As String = "Select woher from buchVorgang where Nummer = " & SqlText(cmdf.Nummer) & " and Typ=" & SqlText(cmdf.Typ)
                    Dim orderRef As String = FunctionsVars.FirstRow(sql)

                    If orderRef IsNot Nothing Then
                        If orderRef.Contains("WebOrder:orderid:") Then
                            orderRef = orderRef.Replace("WebOrder:orderid:", "")
                            SendOrderStatus(orderRef, cmdf.Status)
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            ' Only the message is logged; the stack trace is not kept.
            Log("CommandRequestHandler Fehler :" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Webservice ohne .ASMX erreichen
    ''' https://stackoverflow.com/questions/19598395/how-to-call-asmx-web-service-without-adding-a-web-reference
    ''' 
    ''' Wichtig: diese Funktion sendet nur die Information, dass die Bestellung AKZEPTIERT wurde!
    ''' 
    ''' </summary>
    ''' <param name="orderID">Die Bestellnummer</param>
    ''' <param name="info">status to be used as eta to prepare</param>
    Public Sub SendOrderStatus(orderID As String, info As String)
        Try
            Log("SendOrderStatus orderID :" & orderID & " Info: " & info)

            ' Bestätigen und in wieviel Minuten abholbereit!
            Dim minutes As Int16 = 0
            Try
                ' A non-numeric info such as "" throws here and leaves minutes at 0, as does a
                ' value outside the Int16 range; "7.5" rounds to 8 and "6.5" to 6 (banker's
                ' rounding).
                minutes = CInt(info)
            Catch ex As Exception

            End Try

            Dim eta As String = Format(Now.AddMinutes(minutes), "HH:mm")

            ' The raw info string is sent together with the WEBORDER_MANDANT value and the order
            ' id.
            ModuleService.GetClient().ConfirmOrder(FunctionsVars.VarValue("WEBORDER_MANDANT"), orderID, info)
        Catch ex As Exception
            Log("SendOrderStatus Fehler :" & ex.Message)
        End Try
    End Sub

End Class
End Namespace
