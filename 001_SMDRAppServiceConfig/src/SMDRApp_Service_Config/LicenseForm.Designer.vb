Namespace SMDRApp_Service_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseForm))
        Me.LicenseKeyLabel = New System.Windows.Forms.Label()
        Me.RegistrationStatusCaptionLabel = New System.Windows.Forms.Label()
        Me.RegistrationStatusLabel = New System.Windows.Forms.Label()
        Me.LicenseStatusLabel = New System.Windows.Forms.Label()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.InternetRegButton = New System.Windows.Forms.Button()
        Me.RegistrationCodeLabel = New System.Windows.Forms.Label()
        Me.ManualRegButton = New System.Windows.Forms.Button()
        Me.ModuleManagerButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LicenseKeyLabel
        '
        Me.LicenseKeyLabel.AutoSize = True
        Me.LicenseKeyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseKeyLabel.Location = New System.Drawing.Point(166, 58)
        Me.LicenseKeyLabel.Name = "lblLicenseKey"
        Me.LicenseKeyLabel.Size = New System.Drawing.Size(92, 16)
        Me.LicenseKeyLabel.TabIndex = 0
        Me.LicenseKeyLabel.Text = "lblLicenseKey"
        '
        'RegistrationStatusCaptionLabel
        '
        Me.RegistrationStatusCaptionLabel.AutoSize = True
        Me.RegistrationStatusCaptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationStatusCaptionLabel.Location = New System.Drawing.Point(38, 24)
        Me.RegistrationStatusCaptionLabel.Name = "Label2"
        Me.RegistrationStatusCaptionLabel.Size = New System.Drawing.Size(122, 16)
        Me.RegistrationStatusCaptionLabel.TabIndex = 1
        Me.RegistrationStatusCaptionLabel.Text = "Stato registrazione:"
        Me.RegistrationStatusCaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RegistrationStatusLabel
        '
        Me.RegistrationStatusLabel.AutoSize = True
        Me.RegistrationStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationStatusLabel.Location = New System.Drawing.Point(166, 24)
        Me.RegistrationStatusLabel.Name = "lblRegistrationStatus"
        Me.RegistrationStatusLabel.Size = New System.Drawing.Size(131, 16)
        Me.RegistrationStatusLabel.TabIndex = 2
        Me.RegistrationStatusLabel.Text = "lblRegistrationStatus"
        '
        'LicenseStatusLabel
        '
        Me.LicenseStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseStatusLabel.ForeColor = System.Drawing.Color.Red
        Me.LicenseStatusLabel.Location = New System.Drawing.Point(12, 90)
        Me.LicenseStatusLabel.Name = "lblLicenseStatus"
        Me.LicenseStatusLabel.Size = New System.Drawing.Size(497, 23)
        Me.LicenseStatusLabel.TabIndex = 3
        Me.LicenseStatusLabel.Text = "lblLicenseStatus"
        Me.LicenseStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(401, 128)
        Me.ExitButton.Name = "btnExit"
        Me.ExitButton.Size = New System.Drawing.Size(108, 40)
        Me.ExitButton.TabIndex = 4
        Me.ExitButton.Text = "Chiudi"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'InternetRegButton
        '
        Me.InternetRegButton.Location = New System.Drawing.Point(173, 128)
        Me.InternetRegButton.Name = "btnInternetReg"
        Me.InternetRegButton.Size = New System.Drawing.Size(108, 40)
        Me.InternetRegButton.TabIndex = 5
        Me.InternetRegButton.Text = "Registrazione via Internet"
        Me.InternetRegButton.UseVisualStyleBackColor = True
        '
        'RegistrationCodeLabel
        '
        Me.RegistrationCodeLabel.AutoSize = True
        Me.RegistrationCodeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationCodeLabel.Location = New System.Drawing.Point(12, 58)
        Me.RegistrationCodeLabel.Name = "lblCodReg"
        Me.RegistrationCodeLabel.Size = New System.Drawing.Size(148, 16)
        Me.RegistrationCodeLabel.TabIndex = 6
        Me.RegistrationCodeLabel.Text = "Codice di registrazione:"
        Me.RegistrationCodeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ManualRegButton
        '
        Me.ManualRegButton.Location = New System.Drawing.Point(287, 128)
        Me.ManualRegButton.Name = "btnManualReg"
        Me.ManualRegButton.Size = New System.Drawing.Size(108, 40)
        Me.ManualRegButton.TabIndex = 7
        Me.ManualRegButton.Text = "Registrazione manuale"
        Me.ManualRegButton.UseVisualStyleBackColor = True
        '
        'ModuleManagerButton
        '
        Me.ModuleManagerButton.Enabled = False
        Me.ModuleManagerButton.Location = New System.Drawing.Point(59, 128)
        Me.ModuleManagerButton.Name = "btnModuleManager"
        Me.ModuleManagerButton.Size = New System.Drawing.Size(108, 40)
        Me.ModuleManagerButton.TabIndex = 8
        Me.ModuleManagerButton.Text = "Gestione moduli aggiuntivi"
        Me.ModuleManagerButton.UseVisualStyleBackColor = True
        '
        'LicenseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 172)
        Me.ControlBox = False
        Me.Controls.Add(Me.ModuleManagerButton)
        Me.Controls.Add(Me.ManualRegButton)
        Me.Controls.Add(Me.RegistrationCodeLabel)
        Me.Controls.Add(Me.InternetRegButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.LicenseStatusLabel)
        Me.Controls.Add(Me.RegistrationStatusLabel)
        Me.Controls.Add(Me.RegistrationStatusCaptionLabel)
        Me.Controls.Add(Me.LicenseKeyLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMDRApp - Informazioni di registrazione"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LicenseKeyLabel As System.Windows.Forms.Label
    Friend WithEvents RegistrationStatusCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents RegistrationStatusLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseStatusLabel As System.Windows.Forms.Label
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents InternetRegButton As System.Windows.Forms.Button
    Friend WithEvents RegistrationCodeLabel As System.Windows.Forms.Label
    Friend WithEvents ManualRegButton As System.Windows.Forms.Button
    Friend WithEvents ModuleManagerButton As System.Windows.Forms.Button
End Class
End Namespace
