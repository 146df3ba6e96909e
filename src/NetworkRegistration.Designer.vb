<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetworkRegistration
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NetworkRegistration))
        Me.SSID = New System.Windows.Forms.TextBox()
        Me.Passwort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btngrun = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Description = New System.Windows.Forms.TextBox()
        Me.Notification2 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SuspendLayout()
        '
        'SSID
        '
        Me.SSID.Location = New System.Drawing.Point(12, 375)
        Me.SSID.MaxLength = 65
        Me.SSID.Name = "SSID"
        Me.SSID.Size = New System.Drawing.Size(499, 20)
        Me.SSID.TabIndex = 100
        '
        'Passwort
        '
        Me.Passwort.Location = New System.Drawing.Point(12, 436)
        Me.Passwort.MaxLength = 65
        Me.Passwort.Name = "Passwort"
        Me.Passwort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Passwort.Size = New System.Drawing.Size(499, 20)
        Me.Passwort.TabIndex = 101
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(8, 352)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 20)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Netzwerkname (SSID)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(8, 413)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 20)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "Passwort"
        '
        'btngrun
        '
        Me.btngrun.BackColor = System.Drawing.Color.White
        Me.btngrun.ForeColor = System.Drawing.Color.Black
        Me.btngrun.Location = New System.Drawing.Point(395, 495)
        Me.btngrun.Name = "btngrun"
        Me.btngrun.Size = New System.Drawing.Size(116, 26)
        Me.btngrun.TabIndex = 105
        Me.btngrun.Text = "Verbinden"
        Me.btngrun.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(12, 495)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 26)
        Me.Button1.TabIndex = 106
        Me.Button1.Text = "Abbrechen"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Description
        '
        Me.Description.BackColor = System.Drawing.Color.Silver
        Me.Description.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Description.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Description.ForeColor = System.Drawing.Color.White
        Me.Description.Location = New System.Drawing.Point(12, 12)
        Me.Description.Multiline = True
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Size = New System.Drawing.Size(503, 304)
        Me.Description.TabIndex = 108
        Me.Description.Text = resources.GetString("Description.Text")
        '
        'Notification2
        '
        Me.Notification2.Icon = CType(resources.GetObject("Notification2.Icon"), System.Drawing.Icon)
        Me.Notification2.Text = "valletor"
        Me.Notification2.Visible = True
        '
        'NetworkRegistration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(527, 533)
        Me.Controls.Add(Me.Description)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btngrun)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Passwort)
        Me.Controls.Add(Me.SSID)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(543, 572)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(543, 572)
        Me.Name = "NetworkRegistration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Netzwerk-Anmeldung"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SSID As TextBox
    Friend WithEvents Passwort As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btngrun As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Description As TextBox
    Friend WithEvents Notification2 As NotifyIcon
End Class
