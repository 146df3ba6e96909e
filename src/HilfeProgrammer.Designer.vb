<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HilfeProgrammer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HilfeProgrammer))
        Me.Textboxx = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'Textboxx
        '
        Me.Textboxx.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Textboxx.Location = New System.Drawing.Point(0, 0)
        Me.Textboxx.MaximumSize = New System.Drawing.Size(644, 557)
        Me.Textboxx.MinimumSize = New System.Drawing.Size(644, 557)
        Me.Textboxx.Name = "Textboxx"
        Me.Textboxx.ReadOnly = True
        Me.Textboxx.Size = New System.Drawing.Size(644, 557)
        Me.Textboxx.TabIndex = 4
        Me.Textboxx.Text = resources.GetString("Textboxx.Text")
        '
        'HilfeProgrammer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(642, 554)
        Me.Controls.Add(Me.Textboxx)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "HilfeProgrammer"
        Me.Text = "CV-Programmer Hilfe"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Textboxx As RichTextBox
End Class
