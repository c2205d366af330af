Namespace SMDRApp_Service_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.ServiceStatusGroup = New System.Windows.Forms.GroupBox()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.StatusCaptionLabel = New System.Windows.Forms.Label()
        Me.RefreshTimer = New System.Windows.Forms.Timer()
        Me.PbxStatusLabel = New System.Windows.Forms.Label()
        Me.PbxStatusGroup = New System.Windows.Forms.GroupBox()
        Me.ConnectionIconBox = New System.Windows.Forms.PictureBox()
        Me.ConfigServiceButton = New System.Windows.Forms.Button()
        Me.SetCostsButton = New System.Windows.Forms.Button()
        Me.ShowLogsButton = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.IconList = New System.Windows.Forms.ImageList()
        Me.LicenseGroup = New System.Windows.Forms.GroupBox()
        Me.RegisterButton = New System.Windows.Forms.Button()
        Me.LicenseIconList = New System.Windows.Forms.ImageList()
        Me.RegistrationStatusLabel = New System.Windows.Forms.Label()
        Me.ModHotelButton = New System.Windows.Forms.Button()
        Me.ServiceStatusGroup.SuspendLayout()
        Me.PbxStatusGroup.SuspendLayout()
        CType(Me.ConnectionIconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LicenseGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ServiceStatusGroup
        '
        Me.ServiceStatusGroup.Controls.Add(Me.StartButton)
        Me.ServiceStatusGroup.Controls.Add(Me.StopButton)
        Me.ServiceStatusGroup.Controls.Add(Me.StatusLabel)
        Me.ServiceStatusGroup.Controls.Add(Me.StatusCaptionLabel)
        Me.ServiceStatusGroup.Location = New System.Drawing.Point(12, 12)
        Me.ServiceStatusGroup.Name = "GroupBox1"
        Me.ServiceStatusGroup.Size = New System.Drawing.Size(217, 81)
        Me.ServiceStatusGroup.TabIndex = 0
        Me.ServiceStatusGroup.TabStop = False
        Me.ServiceStatusGroup.Text = "Stato servizio"
        '
        'StartButton
        '
        Me.StartButton.Location = New System.Drawing.Point(24, 50)
        Me.StartButton.Name = "btnStart"
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 3
        Me.StartButton.Text = "Avvia"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'StopButton
        '
        Me.StopButton.Location = New System.Drawing.Point(105, 50)
        Me.StopButton.Name = "btnStop"
        Me.StopButton.Size = New System.Drawing.Size(75, 23)
        Me.StopButton.TabIndex = 2
        Me.StopButton.Text = "Arresta"
        Me.StopButton.UseVisualStyleBackColor = True
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(104, 26)
        Me.StatusLabel.Name = "lblStatus"
        Me.StatusLabel.Size = New System.Drawing.Size(56, 13)
        Me.StatusLabel.TabIndex = 1
        Me.StatusLabel.Text = "lblStatus"
        '
        'StatusCaptionLabel
        '
        Me.StatusCaptionLabel.AutoSize = True
        Me.StatusCaptionLabel.Location = New System.Drawing.Point(21, 26)
        Me.StatusCaptionLabel.Name = "Label1"
        Me.StatusCaptionLabel.Size = New System.Drawing.Size(77, 13)
        Me.StatusCaptionLabel.TabIndex = 0
        Me.StatusCaptionLabel.Text = "Stato corrente:"
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Interval = 3000
        '
        'PbxStatusLabel
        '
        Me.PbxStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PbxStatusLabel.Location = New System.Drawing.Point(6, 114)
        Me.PbxStatusLabel.Name = "lblPBX"
        Me.PbxStatusLabel.Size = New System.Drawing.Size(208, 18)
        Me.PbxStatusLabel.TabIndex = 7
        Me.PbxStatusLabel.Text = "lblPBX"
        Me.PbxStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PbxStatusGroup
        '
        Me.PbxStatusGroup.Controls.Add(Me.ConnectionIconBox)
        Me.PbxStatusGroup.Controls.Add(Me.PbxStatusLabel)
        Me.PbxStatusGroup.Location = New System.Drawing.Point(236, 13)
        Me.PbxStatusGroup.Name = "GroupBox2"
        Me.PbxStatusGroup.Size = New System.Drawing.Size(222, 139)
        Me.PbxStatusGroup.TabIndex = 8
        Me.PbxStatusGroup.TabStop = False
        Me.PbxStatusGroup.Text = "Stato connessione centralino"
        '
        'ConnectionIconBox
        '
        Me.ConnectionIconBox.Location = New System.Drawing.Point(66, 20)
        Me.ConnectionIconBox.Name = "IconBox"
        Me.ConnectionIconBox.Size = New System.Drawing.Size(90, 90)
        Me.ConnectionIconBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ConnectionIconBox.TabIndex = 8
        Me.ConnectionIconBox.TabStop = False
        '
        'ConfigServiceButton
        '
        Me.ConfigServiceButton.Location = New System.Drawing.Point(12, 158)
        Me.ConfigServiceButton.Name = "btnConfServ"
        Me.ConfigServiceButton.Size = New System.Drawing.Size(86, 44)
        Me.ConfigServiceButton.TabIndex = 9
        Me.ConfigServiceButton.Text = "Configurazione servizio"
        Me.ConfigServiceButton.UseVisualStyleBackColor = True
        '
        'SetCostsButton
        '
        Me.SetCostsButton.Location = New System.Drawing.Point(104, 158)
        Me.SetCostsButton.Name = "btnSetCosts"
        Me.SetCostsButton.Size = New System.Drawing.Size(79, 44)
        Me.SetCostsButton.TabIndex = 10
        Me.SetCostsButton.Text = "Impostazione costi"
        Me.SetCostsButton.UseVisualStyleBackColor = True
        '
        'ShowLogsButton
        '
        Me.ShowLogsButton.Location = New System.Drawing.Point(284, 158)
        Me.ShowLogsButton.Name = "btnShowLogs"
        Me.ShowLogsButton.Size = New System.Drawing.Size(79, 44)
        Me.ShowLogsButton.TabIndex = 11
        Me.ShowLogsButton.Text = "Log files"
        Me.ShowLogsButton.UseVisualStyleBackColor = True
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(369, 158)
        Me.ExitButton.Name = "btnExit"
        Me.ExitButton.Size = New System.Drawing.Size(89, 44)
        Me.ExitButton.TabIndex = 12
        Me.ExitButton.Text = "Esci"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'IconList
        '
        Me.IconList.ImageStream = CType(resources.GetObject("IconList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconList.Images.SetKeyName(0, "GrayCircle.png")
        Me.IconList.Images.SetKeyName(1, "GreenCircle.png")
        Me.IconList.Images.SetKeyName(2, "RedCircle.png")
        '
        'LicenseGroup
        '
        Me.LicenseGroup.Controls.Add(Me.RegisterButton)
        Me.LicenseGroup.Controls.Add(Me.RegistrationStatusLabel)
        Me.LicenseGroup.Location = New System.Drawing.Point(12, 99)
        Me.LicenseGroup.Name = "GroupBox3"
        Me.LicenseGroup.Size = New System.Drawing.Size(217, 53)
        Me.LicenseGroup.TabIndex = 13
        Me.LicenseGroup.TabStop = False
        Me.LicenseGroup.Text = "Registrazione prodotto"
        '
        'RegisterButton
        '
        Me.RegisterButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.RegisterButton.ImageIndex = 0
        Me.RegisterButton.ImageList = Me.LicenseIconList
        Me.RegisterButton.Location = New System.Drawing.Point(187, 19)
        Me.RegisterButton.Name = "btnRegister"
        Me.RegisterButton.Size = New System.Drawing.Size(24, 24)
        Me.RegisterButton.TabIndex = 16
        Me.RegisterButton.UseVisualStyleBackColor = True
        '
        'LicenseIconList
        '
        Me.LicenseIconList.ImageStream = CType(resources.GetObject("LicenseIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LicenseIconList.TransparentColor = System.Drawing.Color.Transparent
        Me.LicenseIconList.Images.SetKeyName(0, "key.png")
        '
        'RegistrationStatusLabel
        '
        Me.RegistrationStatusLabel.AutoSize = True
        Me.RegistrationStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationStatusLabel.Location = New System.Drawing.Point(13, 25)
        Me.RegistrationStatusLabel.Name = "lblRegStatus"
        Me.RegistrationStatusLabel.Size = New System.Drawing.Size(79, 13)
        Me.RegistrationStatusLabel.TabIndex = 4
        Me.RegistrationStatusLabel.Text = "lblRegStatus"
        '
        'ModHotelButton
        '
        Me.ModHotelButton.Enabled = False
        Me.ModHotelButton.Location = New System.Drawing.Point(189, 158)
        Me.ModHotelButton.Name = "btnModHotel"
        Me.ModHotelButton.Size = New System.Drawing.Size(89, 44)
        Me.ModHotelButton.TabIndex = 14
        Me.ModHotelButton.Text = "Configurazione modulo hotel"
        Me.ModHotelButton.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(466, 209)
        Me.Controls.Add(Me.ModHotelButton)
        Me.Controls.Add(Me.LicenseGroup)
        Me.Controls.Add(Me.ShowLogsButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.SetCostsButton)
        Me.Controls.Add(Me.ConfigServiceButton)
        Me.Controls.Add(Me.PbxStatusGroup)
        Me.Controls.Add(Me.ServiceStatusGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMDRApp - Utility di configurazione"
        Me.ServiceStatusGroup.ResumeLayout(False)
        Me.ServiceStatusGroup.PerformLayout()
        Me.PbxStatusGroup.ResumeLayout(False)
        CType(Me.ConnectionIconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LicenseGroup.ResumeLayout(False)
        Me.LicenseGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ServiceStatusGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StatusCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents PbxStatusLabel As System.Windows.Forms.Label
    Friend WithEvents PbxStatusGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ConfigServiceButton As System.Windows.Forms.Button
    Friend WithEvents SetCostsButton As System.Windows.Forms.Button
    Friend WithEvents ShowLogsButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents ConnectionIconBox As System.Windows.Forms.PictureBox
    Friend WithEvents IconList As System.Windows.Forms.ImageList
    Friend WithEvents LicenseGroup As System.Windows.Forms.GroupBox
    Friend WithEvents RegistrationStatusLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseIconList As System.Windows.Forms.ImageList
    Friend WithEvents RegisterButton As System.Windows.Forms.Button
    Friend WithEvents ModHotelButton As System.Windows.Forms.Button

End Class
End Namespace
