Namespace SMDRApp_Service_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfHotel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfHotel))
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.PurgeDbCheckBox = New System.Windows.Forms.CheckBox
        Me.PurgeDbTextEdit = New DevExpress.XtraEditors.TextEdit
        Me.DaysLabel = New System.Windows.Forms.Label
        Me.AutoPurgeGroupBox = New System.Windows.Forms.GroupBox
        Me.PurgeDescriptionLabel = New System.Windows.Forms.Label
        Me.RoomReadyGroupBox = New System.Windows.Forms.GroupBox
        Me.RoomReadyLabel = New System.Windows.Forms.Label
        Me.RoomManagementCheckBox = New System.Windows.Forms.CheckBox
        CType(Me.PurgeDbTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AutoPurgeGroupBox.SuspendLayout()
        Me.RoomReadyGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(441, 276)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(106, 49)
        Me.CloseButton.TabIndex = 24
        Me.CloseButton.Text = "Chiudi"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(329, 276)
        Me.SaveButton.Name = "btnSave"
        Me.SaveButton.Size = New System.Drawing.Size(106, 49)
        Me.SaveButton.TabIndex = 23
        Me.SaveButton.Text = "Salva"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'PurgeDbCheckBox
        '
        Me.PurgeDbCheckBox.AutoSize = True
        Me.PurgeDbCheckBox.Location = New System.Drawing.Point(29, 30)
        Me.PurgeDbCheckBox.Name = "chkPurgeDB"
        Me.PurgeDbCheckBox.Size = New System.Drawing.Size(340, 17)
        Me.PurgeDbCheckBox.TabIndex = 15
        Me.PurgeDbCheckBox.Text = "Elimina automaticamente dal database i dati archiviati più vecchi di"
        Me.PurgeDbCheckBox.UseVisualStyleBackColor = True
        '
        'PurgeDbTextEdit
        '
        Me.PurgeDbTextEdit.Location = New System.Drawing.Point(375, 28)
        Me.PurgeDbTextEdit.Name = "txtPurgeDB"
        Me.PurgeDbTextEdit.Properties.Mask.EditMask = "\d?\d?\d?\d?"
        Me.PurgeDbTextEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.PurgeDbTextEdit.Size = New System.Drawing.Size(38, 20)
        Me.PurgeDbTextEdit.TabIndex = 16
        '
        'DaysLabel
        '
        Me.DaysLabel.AutoSize = True
        Me.DaysLabel.Location = New System.Drawing.Point(419, 31)
        Me.DaysLabel.Name = "Label14"
        Me.DaysLabel.Size = New System.Drawing.Size(35, 13)
        Me.DaysLabel.TabIndex = 14
        Me.DaysLabel.Text = "giorni."
        '
        'AutoPurgeGroupBox
        '
        Me.AutoPurgeGroupBox.Controls.Add(Me.PurgeDescriptionLabel)
        Me.AutoPurgeGroupBox.Controls.Add(Me.DaysLabel)
        Me.AutoPurgeGroupBox.Controls.Add(Me.PurgeDbTextEdit)
        Me.AutoPurgeGroupBox.Controls.Add(Me.PurgeDbCheckBox)
        Me.AutoPurgeGroupBox.Location = New System.Drawing.Point(13, 12)
        Me.AutoPurgeGroupBox.Name = "GroupBox2"
        Me.AutoPurgeGroupBox.Size = New System.Drawing.Size(534, 100)
        Me.AutoPurgeGroupBox.TabIndex = 26
        Me.AutoPurgeGroupBox.TabStop = False
        Me.AutoPurgeGroupBox.Text = "Pulizia automatica dei dati"
        '
        'PurgeDescriptionLabel
        '
        Me.PurgeDescriptionLabel.Location = New System.Drawing.Point(26, 60)
        Me.PurgeDescriptionLabel.Name = "Label1"
        Me.PurgeDescriptionLabel.Size = New System.Drawing.Size(456, 37)
        Me.PurgeDescriptionLabel.TabIndex = 17
        Me.PurgeDescriptionLabel.Text = "I dati archiviati comprendono le informazioni relative i check in ed i check out," & _
            " le sveglie ed i loro esiti e gli avvisi. Solo i dati archiviati verranno cancella" & _
            "ti."
        '
        'RoomReadyGroupBox
        '
        Me.RoomReadyGroupBox.Controls.Add(Me.RoomReadyLabel)
        Me.RoomReadyGroupBox.Controls.Add(Me.RoomManagementCheckBox)
        Me.RoomReadyGroupBox.Location = New System.Drawing.Point(13, 118)
        Me.RoomReadyGroupBox.Name = "GroupBox1"
        Me.RoomReadyGroupBox.Size = New System.Drawing.Size(534, 152)
        Me.RoomReadyGroupBox.TabIndex = 27
        Me.RoomReadyGroupBox.TabStop = False
        Me.RoomReadyGroupBox.Text = "Gestione camera pronta"
        '
        'RoomReadyLabel
        '
        Me.RoomReadyLabel.Location = New System.Drawing.Point(26, 56)
        Me.RoomReadyLabel.Name = "Label2"
        Me.RoomReadyLabel.Size = New System.Drawing.Size(456, 93)
        Me.RoomReadyLabel.TabIndex = 18
        Me.RoomReadyLabel.Text = resources.GetString("Label2.Text")
        '
        'RoomManagementCheckBox
        '
        Me.RoomManagementCheckBox.AutoSize = True
        Me.RoomManagementCheckBox.Location = New System.Drawing.Point(29, 30)
        Me.RoomManagementCheckBox.Name = "ChkRoomMgmt"
        Me.RoomManagementCheckBox.Size = New System.Drawing.Size(182, 17)
        Me.RoomManagementCheckBox.TabIndex = 15
        Me.RoomManagementCheckBox.Text = "Abilita la gestione camera pronta."
        Me.RoomManagementCheckBox.UseVisualStyleBackColor = True
        '
        'ConfHotel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 336)
        Me.Controls.Add(Me.RoomReadyGroupBox)
        Me.Controls.Add(Me.AutoPurgeGroupBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfHotel"
        Me.Text = "SMDRApp - Configurazione mod. Hotel"
        CType(Me.PurgeDbTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AutoPurgeGroupBox.ResumeLayout(False)
        Me.AutoPurgeGroupBox.PerformLayout()
        Me.RoomReadyGroupBox.ResumeLayout(False)
        Me.RoomReadyGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents PurgeDbCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PurgeDbTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DaysLabel As System.Windows.Forms.Label
    Friend WithEvents AutoPurgeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PurgeDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents RoomReadyGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RoomManagementCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RoomReadyLabel As System.Windows.Forms.Label
End Class
End Namespace
