''' <summary>
''' A small window that shows one order: its source, type and number, a text and an image.
''' </summary>
Public Class PopUp
    Inherits Form

    Public Sub ShowPopUp2(typ As String, woher As String, vorgangTyp As String, nummer As Integer, text As String, bild As Image, noModal As Boolean)
        Me.Text = typ & " " & vorgangTyp & " " & nummer
        Size = New Size(420, 260)
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        Dim picture As New PictureBox With {.Image = bild, .SizeMode = PictureBoxSizeMode.Zoom, .Dock = DockStyle.Top, .Height = 70}
        Dim label As New Label With {.Dock = DockStyle.Fill, .Font = New Font(Font.FontFamily, 12),
            .Text = vorgangTyp & " " & nummer & vbCrLf & woher & vbCrLf & text}
        Controls.Add(label)
        Controls.Add(picture)
        If noModal Then
            Show()
        Else
            ShowDialog()
        End If
    End Sub
End Class
