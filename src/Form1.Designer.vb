<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.ButtonDMSA = New System.Windows.Forms.Button()
        Me.ButtonHouseControl = New System.Windows.Forms.Button()
        Me.ButtonMDHouseBasic = New System.Windows.Forms.Button()
        Me.ButtonMDLightPilot = New System.Windows.Forms.Button()
        Me.ButtonMDUpdater = New System.Windows.Forms.Button()
        Me.ButtonSmartController = New System.Windows.Forms.Button()
        Me.ButtonSMART_S = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ButtonDMSA
        '
        Me.ButtonDMSA.Location = New System.Drawing.Point(12, 12)
        Me.ButtonDMSA.Name = "ButtonDMSA"
        Me.ButtonDMSA.Size = New System.Drawing.Size(260, 32)
        Me.ButtonDMSA.TabIndex = 0
        Me.ButtonDMSA.Tag = "DMSA"
        Me.ButtonDMSA.Text = "DMSA Messanzeige"
        Me.ButtonDMSA.UseVisualStyleBackColor = True
        '
        'ButtonHouseControl
        '
        Me.ButtonHouseControl.Location = New System.Drawing.Point(12, 50)
        Me.ButtonHouseControl.Name = "ButtonHouseControl"
        Me.ButtonHouseControl.Size = New System.Drawing.Size(260, 32)
        Me.ButtonHouseControl.TabIndex = 1
        Me.ButtonHouseControl.Tag = "HouseControl"
        Me.ButtonHouseControl.Text = "HouseControl Haussteuerung"
        Me.ButtonHouseControl.UseVisualStyleBackColor = True
        '
        'ButtonMDHouseBasic
        '
        Me.ButtonMDHouseBasic.Location = New System.Drawing.Point(12, 88)
        Me.ButtonMDHouseBasic.Name = "ButtonMDHouseBasic"
        Me.ButtonMDHouseBasic.Size = New System.Drawing.Size(260, 32)
        Me.ButtonMDHouseBasic.TabIndex = 2
        Me.ButtonMDHouseBasic.Tag = "MDHouseBasic"
        Me.ButtonMDHouseBasic.Text = "HouseBasic Schalt- und Rollladenbox"
        Me.ButtonMDHouseBasic.UseVisualStyleBackColor = True
        '
        'ButtonMDLightPilot
        '
        Me.ButtonMDLightPilot.Location = New System.Drawing.Point(12, 126)
        Me.ButtonMDLightPilot.Name = "ButtonMDLightPilot"
        Me.ButtonMDLightPilot.Size = New System.Drawing.Size(260, 32)
        Me.ButtonMDLightPilot.TabIndex = 3
        Me.ButtonMDLightPilot.Tag = "MDLightPilot"
        Me.ButtonMDLightPilot.Text = "LightPilot Lichtsteuerung"
        Me.ButtonMDLightPilot.UseVisualStyleBackColor = True
        '
        'ButtonMDUpdater
        '
        Me.ButtonMDUpdater.Location = New System.Drawing.Point(12, 164)
        Me.ButtonMDUpdater.Name = "ButtonMDUpdater"
        Me.ButtonMDUpdater.Size = New System.Drawing.Size(260, 32)
        Me.ButtonMDUpdater.TabIndex = 4
        Me.ButtonMDUpdater.Tag = "MDUpdater"
        Me.ButtonMDUpdater.Text = "MD-Updater Firmware"
        Me.ButtonMDUpdater.UseVisualStyleBackColor = True
        '
        'ButtonSmartController
        '
        Me.ButtonSmartController.Location = New System.Drawing.Point(12, 202)
        Me.ButtonSmartController.Name = "ButtonSmartController"
        Me.ButtonSmartController.Size = New System.Drawing.Size(260, 32)
        Me.ButtonSmartController.TabIndex = 5
        Me.ButtonSmartController.Tag = "SmartController"
        Me.ButtonSmartController.Text = "CV-Programmer"
        Me.ButtonSmartController.UseVisualStyleBackColor = True
        '
        'ButtonSMART_S
        '
        Me.ButtonSMART_S.Location = New System.Drawing.Point(12, 240)
        Me.ButtonSMART_S.Name = "ButtonSMART_S"
        Me.ButtonSMART_S.Size = New System.Drawing.Size(260, 32)
        Me.ButtonSMART_S.TabIndex = 6
        Me.ButtonSMART_S.Tag = "SMART_S"
        Me.ButtonSMART_S.Text = "SoundCreator"
        Me.ButtonSMART_S.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 284)
        Me.Controls.Add(Me.ButtonDMSA)
        Me.Controls.Add(Me.ButtonHouseControl)
        Me.Controls.Add(Me.ButtonMDHouseBasic)
        Me.Controls.Add(Me.ButtonMDLightPilot)
        Me.Controls.Add(Me.ButtonMDUpdater)
        Me.Controls.Add(Me.ButtonSmartController)
        Me.Controls.Add(Me.ButtonSMART_S)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZalriVik"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ButtonDMSA As Button
    Friend WithEvents ButtonHouseControl As Button
    Friend WithEvents ButtonMDHouseBasic As Button
    Friend WithEvents ButtonMDLightPilot As Button
    Friend WithEvents ButtonMDUpdater As Button
    Friend WithEvents ButtonSmartController As Button
    Friend WithEvents ButtonSMART_S As Button
End Class
