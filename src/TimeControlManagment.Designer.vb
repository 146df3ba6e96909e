<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeControlManagment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimeControlManagment))
        Me.btn_setTime = New System.Windows.Forms.Button()
        Me.TimeBoxDOWN = New System.Windows.Forms.RichTextBox()
        Me.TimeBoxUP = New System.Windows.Forms.RichTextBox()
        Me.LabelDOWN = New System.Windows.Forms.Label()
        Me.LabelUP = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ComboBoxUP = New System.Windows.Forms.ComboBox()
        Me.ComboBoxDOWN = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'btn_setTime
        '
        Me.btn_setTime.BackColor = System.Drawing.Color.White
        Me.btn_setTime.ForeColor = System.Drawing.Color.Black
        Me.btn_setTime.Location = New System.Drawing.Point(36, 133)
        Me.btn_setTime.Name = "btn_setTime"
        Me.btn_setTime.Size = New System.Drawing.Size(133, 48)
        Me.btn_setTime.TabIndex = 117
        Me.btn_setTime.Text = "Schaltzeiten einstellen"
        Me.btn_setTime.UseVisualStyleBackColor = False
        '
        'TimeBoxDOWN
        '
        Me.TimeBoxDOWN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeBoxDOWN.Location = New System.Drawing.Point(115, 37)
        Me.TimeBoxDOWN.Name = "TimeBoxDOWN"
        Me.TimeBoxDOWN.Size = New System.Drawing.Size(87, 25)
        Me.TimeBoxDOWN.TabIndex = 116
        Me.TimeBoxDOWN.Text = "19:00"
        '
        'TimeBoxUP
        '
        Me.TimeBoxUP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeBoxUP.Location = New System.Drawing.Point(12, 37)
        Me.TimeBoxUP.Name = "TimeBoxUP"
        Me.TimeBoxUP.Size = New System.Drawing.Size(87, 25)
        Me.TimeBoxUP.TabIndex = 115
        Me.TimeBoxUP.Text = "09:00"
        '
        'LabelDOWN
        '
        Me.LabelDOWN.AutoSize = True
        Me.LabelDOWN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDOWN.ForeColor = System.Drawing.Color.White
        Me.LabelDOWN.Location = New System.Drawing.Point(121, 14)
        Me.LabelDOWN.Name = "LabelDOWN"
        Me.LabelDOWN.Size = New System.Drawing.Size(76, 20)
        Me.LabelDOWN.TabIndex = 114
        Me.LabelDOWN.Text = "RUNTER"
        '
        'LabelUP
        '
        Me.LabelUP.AutoSize = True
        Me.LabelUP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUP.ForeColor = System.Drawing.Color.White
        Me.LabelUP.Location = New System.Drawing.Point(30, 14)
        Me.LabelUP.Name = "LabelUP"
        Me.LabelUP.Size = New System.Drawing.Size(56, 20)
        Me.LabelUP.TabIndex = 113
        Me.LabelUP.Text = "HOCH"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(115, 68)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox1.TabIndex = 118
        Me.CheckBox1.Text = "Ignorieren"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(115, 91)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox2.TabIndex = 119
        Me.CheckBox2.Text = "Sonnenzeit"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(12, 91)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox3.TabIndex = 120
        Me.CheckBox3.Text = "Sonnenzeit"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(12, 68)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox4.TabIndex = 121
        Me.CheckBox4.Text = "Ignorieren"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Timemanagment"
        Me.NotifyIcon1.Visible = True
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 50
        '
        'ComboBoxUP
        '
        Me.ComboBoxUP.FormattingEnabled = True
        Me.ComboBoxUP.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBoxUP.Location = New System.Drawing.Point(12, 41)
        Me.ComboBoxUP.Name = "ComboBoxUP"
        Me.ComboBoxUP.Size = New System.Drawing.Size(87, 21)
        Me.ComboBoxUP.TabIndex = 122
        '
        'ComboBoxDOWN
        '
        Me.ComboBoxDOWN.FormattingEnabled = True
        Me.ComboBoxDOWN.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBoxDOWN.Location = New System.Drawing.Point(115, 41)
        Me.ComboBoxDOWN.Name = "ComboBoxDOWN"
        Me.ComboBoxDOWN.Size = New System.Drawing.Size(87, 21)
        Me.ComboBoxDOWN.TabIndex = 123
        '
        'TimeControlManagment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.[Font]
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ClientSize = New System.Drawing.Size(215, 195)
        Me.Controls.Add(Me.ComboBoxDOWN)
        Me.Controls.Add(Me.ComboBoxUP)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btn_setTime)
        Me.Controls.Add(Me.TimeBoxDOWN)
        Me.Controls.Add(Me.TimeBoxUP)
        Me.Controls.Add(Me.LabelDOWN)
        Me.Controls.Add(Me.LabelUP)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TimeControlManagment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Aktuelle Zeiten im Feld"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_setTime As System.Windows.Forms.Button
    Friend WithEvents TimeBoxDOWN As System.Windows.Forms.RichTextBox
    Friend WithEvents TimeBoxUP As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelDOWN As System.Windows.Forms.Label
    Friend WithEvents LabelUP As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ComboBoxUP As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxDOWN As System.Windows.Forms.ComboBox
End Class
