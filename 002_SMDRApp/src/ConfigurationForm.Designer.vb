<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigurationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigurationForm))
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.txtDBPath = New DevExpress.XtraEditors.TextEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.imgCheckDB = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnGetIP = New System.Windows.Forms.Button()
        Me.ImgList = New System.Windows.Forms.ImageList()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.imgCheckSvc = New System.Windows.Forms.PictureBox()
        Me.txtSvcPort = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSvcIP = New DevExpress.XtraEditors.TextEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.chkModHotel = New System.Windows.Forms.CheckBox()
        CType(Me.txtDBPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.imgCheckDB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgCheckSvc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSvcPort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSvcIP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSfoglia
        '
        Me.btnSfoglia.Location = New System.Drawing.Point(472, 23)
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.Size = New System.Drawing.Size(83, 23)
        Me.btnSfoglia.TabIndex = 2
        Me.btnSfoglia.Text = "Sfoglia"
        Me.btnSfoglia.UseVisualStyleBackColor = True
        '
        'txtDBPath
        '
        Me.txtDBPath.Location = New System.Drawing.Point(111, 25)
        Me.txtDBPath.Name = "txtDBPath"
        Me.txtDBPath.Size = New System.Drawing.Size(355, 20)
        Me.txtDBPath.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(99, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Percorso database:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.imgCheckDB)
        Me.GroupBox4.Controls.Add(Me.btnSfoglia)
        Me.GroupBox4.Controls.Add(Me.txtDBPath)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(595, 61)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Database"
        '
        'imgCheckDB
        '
        Me.imgCheckDB.Location = New System.Drawing.Point(563, 22)
        Me.imgCheckDB.Name = "imgCheckDB"
        Me.imgCheckDB.Size = New System.Drawing.Size(24, 24)
        Me.imgCheckDB.TabIndex = 9
        Me.imgCheckDB.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnGetIP)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.imgCheckSvc)
        Me.GroupBox1.Controls.Add(Me.txtSvcPort)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSvcIP)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 82)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(466, 64)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Computer su cui è installato il servizio"
        '
        'btnGetIP
        '
        Me.btnGetIP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGetIP.ImageIndex = 2
        Me.btnGetIP.ImageList = Me.ImgList
        Me.btnGetIP.Location = New System.Drawing.Point(221, 25)
        Me.btnGetIP.Name = "btnGetIP"
        Me.btnGetIP.Size = New System.Drawing.Size(24, 24)
        Me.btnGetIP.TabIndex = 2
        Me.btnGetIP.UseVisualStyleBackColor = True
        '
        'ImgList
        '
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList.Images.SetKeyName(0, "check-fail.png")
        Me.ImgList.Images.SetKeyName(1, "check-ok.png")
        Me.ImgList.Images.SetKeyName(2, "eye.png")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(341, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "(Default: 3570)"
        '
        'imgCheckSvc
        '
        Me.imgCheckSvc.Location = New System.Drawing.Point(426, 26)
        Me.imgCheckSvc.Name = "imgCheckSvc"
        Me.imgCheckSvc.Size = New System.Drawing.Size(24, 24)
        Me.imgCheckSvc.TabIndex = 8
        Me.imgCheckSvc.TabStop = False
        '
        'txtSvcPort
        '
        Me.txtSvcPort.Location = New System.Drawing.Point(288, 28)
        Me.txtSvcPort.Name = "txtSvcPort"
        Me.txtSvcPort.Properties.Mask.EditMask = "\d?\d?\d?\d?\d?"
        Me.txtSvcPort.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        Me.txtSvcPort.Size = New System.Drawing.Size(47, 20)
        Me.txtSvcPort.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(246, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Porta:"
        '
        'txtSvcIP
        '
        Me.txtSvcIP.Location = New System.Drawing.Point(73, 28)
        Me.txtSvcIP.Name = "txtSvcIP"
        Me.txtSvcIP.Properties.Mask.EditMask = "(([0-1]?[0-9]{1,2}\.)|(2[0-4][0-9]\.)|(25[0-5]\.)){3}(([0-1]?[0-9]{1,2})|(2[0-4][0" & _
            "-9])|(25[0-5]))"
        Me.txtSvcIP.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtSvcIP.Size = New System.Drawing.Size(142, 20)
        Me.txtSvcIP.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Indirizzo IP:"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(484, 93)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(123, 46)
        Me.btnTest.TabIndex = 3
        Me.btnTest.Text = "Verifica"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(484, 152)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(123, 46)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Salva impostazioni"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnAbort
        '
        Me.btnAbort.Location = New System.Drawing.Point(355, 152)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(123, 46)
        Me.btnAbort.TabIndex = 4
        Me.btnAbort.Text = "Annulla"
        Me.btnAbort.UseVisualStyleBackColor = True
        '
        'chkModHotel
        '
        Me.chkModHotel.AutoSize = True
        Me.chkModHotel.Location = New System.Drawing.Point(21, 168)
        Me.chkModHotel.Name = "chkModHotel"
        Me.chkModHotel.Size = New System.Drawing.Size(227, 17)
        Me.chkModHotel.TabIndex = 6
        Me.chkModHotel.Text = "Apri il modulo hotel all'avvio del programma" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkModHotel.UseVisualStyleBackColor = True
        '
        'ConfigurationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 208)
        Me.Controls.Add(Me.chkModHotel)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfigurationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configurazione"
        CType(Me.txtDBPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.imgCheckDB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgCheckSvc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSvcPort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSvcIP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents txtDBPath As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSvcPort As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSvcIP As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents imgCheckDB As System.Windows.Forms.PictureBox
    Friend WithEvents imgCheckSvc As System.Windows.Forms.PictureBox
    Friend WithEvents ImgList As System.Windows.Forms.ImageList
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnGetIP As System.Windows.Forms.Button
    Friend WithEvents chkModHotel As System.Windows.Forms.CheckBox
End Class
