Namespace IntraSell_Net_Web_Data
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucMqttSubscriber
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If client IsNot Nothing Then
                client.Disconnect()
            End If
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.LabelConnected = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelMessage
        '
        Me.LabelMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelMessage.Location = New System.Drawing.Point(19, 0)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(214, 29)
        Me.LabelMessage.TabIndex = 0
        Me.LabelMessage.Text = "MQTT"
        '
        'LabelConnected
        '
        Me.LabelConnected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelConnected.BackColor = System.Drawing.Color.Gray
        Me.LabelConnected.Location = New System.Drawing.Point(0, 0)
        Me.LabelConnected.Name = "LabelConnected"
        Me.LabelConnected.Size = New System.Drawing.Size(13, 29)
        Me.LabelConnected.TabIndex = 1
        Me.LabelConnected.Text = "C"
        '
        'ucMqttSubscriber
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelConnected)
        Me.Controls.Add(Me.LabelMessage)
        Me.Name = "ucMqttSubscriber"
        Me.Size = New System.Drawing.Size(237, 29)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelMessage As Label
    Friend WithEvents LabelConnected As Label
End Class
End Namespace
