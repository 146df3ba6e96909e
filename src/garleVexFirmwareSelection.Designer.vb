<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class garleVexFirmwareSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(garleVexFirmwareSelection))
        Me.FirmwareSelection = New System.Windows.Forms.ComboBox()
        Me.FirmwareOK = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'FirmwareSelection
        '
        Me.FirmwareSelection.FormattingEnabled = True
        Me.FirmwareSelection.Location = New System.Drawing.Point(12, 117)
        Me.FirmwareSelection.Name = "FirmwareSelection"
        Me.FirmwareSelection.Size = New System.Drawing.Size(345, 21)
        Me.FirmwareSelection.TabIndex = 0
        '
        'FirmwareOK
        '
        Me.FirmwareOK.Location = New System.Drawing.Point(12, 147)
        Me.FirmwareOK.Name = "FirmwareOK"
        Me.FirmwareOK.Size = New System.Drawing.Size(344, 20)
        Me.FirmwareOK.TabIndex = 5
        Me.FirmwareOK.Text = "Firmware auswählen und Download starten"
        Me.FirmwareOK.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(344, 96)
        Me.TextBox1.TabIndex = 7
        '
        'garleVexFirmwareSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(369, 181)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.FirmwareOK)
        Me.Controls.Add(Me.FirmwareSelection)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(385, 220)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(385, 220)
        Me.Name = "garleVexFirmwareSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "garleVex Firmwareauswahl"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FirmwareSelection As ComboBox
    Friend WithEvents FirmwareOK As Button
    Friend WithEvents TextBox1 As TextBox
End Class
