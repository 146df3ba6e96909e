<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KlingelPopUp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KlingelPopUp))
        Me.LabelHelligkeit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.open = New System.Windows.Forms.PictureBox()
        Me.ignore = New System.Windows.Forms.PictureBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        CType(Me.open, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ignore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelHelligkeit
        '
        Me.LabelHelligkeit.AutoSize = True
        Me.LabelHelligkeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHelligkeit.ForeColor = System.Drawing.Color.White
        Me.LabelHelligkeit.Location = New System.Drawing.Point(138, 33)
        Me.LabelHelligkeit.Name = "LabelHelligkeit"
        Me.LabelHelligkeit.Size = New System.Drawing.Size(218, 25)
        Me.LabelHelligkeit.TabIndex = 91
        Me.LabelHelligkeit.Text = "Klingel wurde betätigt"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(74, 185)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 24)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "öffnen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(339, 185)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 24)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "ignorieren"
        '
        'open
        '
        Me.open.BackColor = System.Drawing.Color.Transparent
        Me.open.BackgroundImage = CType(resources.GetObject("open.BackgroundImage"), System.Drawing.Image)
        Me.open.ErrorImage = CType(resources.GetObject("open.ErrorImage"), System.Drawing.Image)
        Me.open.InitialImage = CType(resources.GetObject("open.InitialImage"), System.Drawing.Image)
        Me.open.Location = New System.Drawing.Point(58, 95)
        Me.open.Name = "open"
        Me.open.Size = New System.Drawing.Size(100, 87)
        Me.open.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.open.TabIndex = 97
        Me.open.TabStop = False
        '
        'ignore
        '
        Me.ignore.BackColor = System.Drawing.Color.Transparent
        Me.ignore.BackgroundImage = CType(resources.GetObject("ignore.BackgroundImage"), System.Drawing.Image)
        Me.ignore.ErrorImage = CType(resources.GetObject("ignore.ErrorImage"), System.Drawing.Image)
        Me.ignore.InitialImage = CType(resources.GetObject("ignore.InitialImage"), System.Drawing.Image)
        Me.ignore.Location = New System.Drawing.Point(337, 101)
        Me.ignore.Name = "ignore"
        Me.ignore.Size = New System.Drawing.Size(100, 81)
        Me.ignore.TabIndex = 98
        Me.ignore.TabStop = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(12, 221)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(1400, 737)
        Me.WebBrowser1.TabIndex = 99
        Me.WebBrowser1.Visible = False
        '
        'KlingelPopUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(1424, 970)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.ignore)
        Me.Controls.Add(Me.open)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelHelligkeit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1440, 1009)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(506, 292)
        Me.Name = "KlingelPopUp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HouseControl - Klingelservice"
        CType(Me.open, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ignore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelHelligkeit As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents open As PictureBox
    Friend WithEvents ignore As PictureBox
    Friend WithEvents WebBrowser1 As WebBrowser
End Class
