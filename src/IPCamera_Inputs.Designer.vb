<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class IPCamera_Inputs
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IPCamera_Inputs))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BOX_IP = New System.Windows.Forms.TextBox()
        Me.BOX_NAME = New System.Windows.Forms.TextBox()
        Me.BOX_PW = New System.Windows.Forms.TextBox()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(18, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IP-Adresse"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(18, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nutzername"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(18, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Passwort"
        '
        'BOX_IP
        '
        Me.BOX_IP.Location = New System.Drawing.Point(129, 41)
        Me.BOX_IP.Name = "BOX_IP"
        Me.BOX_IP.Size = New System.Drawing.Size(196, 20)
        Me.BOX_IP.TabIndex = 3
        '
        'BOX_NAME
        '
        Me.BOX_NAME.Location = New System.Drawing.Point(129, 90)
        Me.BOX_NAME.Name = "BOX_NAME"
        Me.BOX_NAME.Size = New System.Drawing.Size(196, 20)
        Me.BOX_NAME.TabIndex = 4
        '
        'BOX_PW
        '
        Me.BOX_PW.Location = New System.Drawing.Point(129, 123)
        Me.BOX_PW.Name = "BOX_PW"
        Me.BOX_PW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.BOX_PW.Size = New System.Drawing.Size(196, 20)
        Me.BOX_PW.TabIndex = 5
        '
        'btn_ok
        '
        Me.btn_ok.BackColor = System.Drawing.Color.White
        Me.btn_ok.ForeColor = System.Drawing.Color.Black
        Me.btn_ok.Location = New System.Drawing.Point(205, 186)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(120, 36)
        Me.btn_ok.TabIndex = 113
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = False
        '
        'btn_cn
        '
        Me.btn_cn.BackColor = System.Drawing.Color.White
        Me.btn_cn.ForeColor = System.Drawing.Color.Black
        Me.btn_cn.Location = New System.Drawing.Point(22, 186)
        Me.btn_cn.Name = "btn_cn"
        Me.btn_cn.Size = New System.Drawing.Size(120, 36)
        Me.btn_cn.TabIndex = 114
        Me.btn_cn.Text = "Abbrechen"
        Me.btn_cn.UseVisualStyleBackColor = False
        '
        'IPCamera_Inputs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(349, 259)
        Me.Controls.Add(Me.btn_cn)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.BOX_PW)
        Me.Controls.Add(Me.BOX_NAME)
        Me.Controls.Add(Me.BOX_IP)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(365, 298)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(365, 298)
        Me.Name = "IPCamera_Inputs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IP-Kamera Einstellungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents BOX_IP As TextBox
    Friend WithEvents BOX_NAME As TextBox
    Friend WithEvents BOX_PW As TextBox
    Friend WithEvents btn_ok As Button
    Friend WithEvents btn_cn As Button
    Private WithEvents RunningMode As Microsoft.Win32.SystemEvents
End Class
