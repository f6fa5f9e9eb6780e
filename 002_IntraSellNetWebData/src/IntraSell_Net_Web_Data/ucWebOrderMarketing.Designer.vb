Namespace IntraSell_Net_Web_Data
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucWebOrderMarketing
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonGutschein = New System.Windows.Forms.Button()
        Me.ButtonOnlineMenu = New System.Windows.Forms.Button()
        Me.ButtonGoogleMaps = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonGutschein, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOnlineMenu, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonGoogleMaps, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(905, 618)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(426, 39)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gutschein für deinen Kunden. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Gib jeden Kunden einen Gutschein mit der nächsten Lieferung. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "So werden die Kunden" &
    " über die WebOrder bestellen und nicht über andere Lieferdienste."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(218, 39)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Erstelle einen QR Code für das Online Menü." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lege das QR Code auf jedem Tisch." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 412)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(320, 26)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Google Maps" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Verlinke die WebOrder Adresse mit deinem Google Maps Account."
        '
        'ButtonGutschein
        '
        Me.ButtonGutschein.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonGutschein.Image = Global.My.Resources.Resources.printer
        Me.ButtonGutschein.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonGutschein.Location = New System.Drawing.Point(452, 0)
        Me.ButtonGutschein.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonGutschein.Name = "ButtonGutschein"
        Me.ButtonGutschein.Size = New System.Drawing.Size(453, 206)
        Me.ButtonGutschein.TabIndex = 1
        Me.ButtonGutschein.Text = "Gutschein erstellen"
        Me.ButtonGutschein.UseVisualStyleBackColor = True
        '
        'ButtonOnlineMenu
        '
        Me.ButtonOnlineMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonOnlineMenu.Image = Global.My.Resources.Resources.table_36x
        Me.ButtonOnlineMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOnlineMenu.Location = New System.Drawing.Point(452, 206)
        Me.ButtonOnlineMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonOnlineMenu.Name = "ButtonOnlineMenu"
        Me.ButtonOnlineMenu.Size = New System.Drawing.Size(453, 206)
        Me.ButtonOnlineMenu.TabIndex = 4
        Me.ButtonOnlineMenu.Text = "QR Code für Tisch Bestellung"
        Me.ButtonOnlineMenu.UseVisualStyleBackColor = True
        '
        'ButtonGoogleMaps
        '
        Me.ButtonGoogleMaps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonGoogleMaps.Image = Global.My.Resources.Resources.call_split
        Me.ButtonGoogleMaps.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonGoogleMaps.Location = New System.Drawing.Point(452, 412)
        Me.ButtonGoogleMaps.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonGoogleMaps.Name = "ButtonGoogleMaps"
        Me.ButtonGoogleMaps.Size = New System.Drawing.Size(453, 206)
        Me.ButtonGoogleMaps.TabIndex = 5
        Me.ButtonGoogleMaps.Text = "Google Maps"
        Me.ButtonGoogleMaps.UseVisualStyleBackColor = True
        '
        'ucWebOrderMarketing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ucWebOrderMarketing"
        Me.Size = New System.Drawing.Size(905, 618)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents ButtonGutschein As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ButtonOnlineMenu As Button
    Friend WithEvents ButtonGoogleMaps As Button
End Class
End Namespace
