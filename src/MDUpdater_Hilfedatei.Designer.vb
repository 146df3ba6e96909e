<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MDUpdater_Hilfedatei
    Inherits System.Windows.Forms.Form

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

    Dim components As System.ComponentModel.IContainer
    Friend WithEvents Textboxx As System.Windows.Forms.RichTextBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDUpdater_Hilfedatei))
        Me.Textboxx = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'Textboxx
        '
        Me.Textboxx.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Textboxx.Location = New System.Drawing.Point(-2, -2)
        Me.Textboxx.Name = "Textboxx"
        Me.Textboxx.ReadOnly = True
        Me.Textboxx.Size = New System.Drawing.Size(644, 557)
        Me.Textboxx.TabIndex = 2
        Me.Textboxx.Text = resources.GetString("Textboxx.Text")
        '
        'MDUpdater_Hilfedatei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 553)
        Me.Controls.Add(Me.Textboxx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MDUpdater_Hilfedatei"
        Me.Text = "Firmwareaktualisierungshilfe"
        Me.ResumeLayout(False)

    End Sub

End Class
