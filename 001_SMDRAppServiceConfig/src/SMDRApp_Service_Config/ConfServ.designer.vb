Namespace SMDRApp_Service_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfServ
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfServ))
        Me.ConnectionGroup = New System.Windows.Forms.GroupBox()
        Me.SpeedCombo = New System.Windows.Forms.ComboBox()
        Me.SpeedLabel = New System.Windows.Forms.Label()
        Me.StopBitsCombo = New System.Windows.Forms.ComboBox()
        Me.StopBitsLabel = New System.Windows.Forms.Label()
        Me.ParityCombo = New System.Windows.Forms.ComboBox()
        Me.ParityLabel = New System.Windows.Forms.Label()
        Me.DataBitsCombo = New System.Windows.Forms.ComboBox()
        Me.DataBitsLabel = New System.Windows.Forms.Label()
        Me.SerialPortCombo = New System.Windows.Forms.ComboBox()
        Me.SerialPortLabel = New System.Windows.Forms.Label()
        Me.PbxIpLabel = New System.Windows.Forms.Label()
        Me.PbxIpBox = New DevExpress.XtraEditors.TextEdit()
        Me.PbxPortLabel = New System.Windows.Forms.Label()
        Me.ConnectionTypeLabel = New System.Windows.Forms.Label()
        Me.PbxPortBox = New DevExpress.XtraEditors.TextEdit()
        Me.SerialRadio = New System.Windows.Forms.RadioButton()
        Me.DefaultPbxPortLabel = New System.Windows.Forms.Label()
        Me.NetRadio = New System.Windows.Forms.RadioButton()
        Me.PbxPasswordBox = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.PbxUserBox = New DevExpress.XtraEditors.TextEdit()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.ServiceBindingGroup = New System.Windows.Forms.GroupBox()
        Me.DefaultBindPortLabel = New System.Windows.Forms.Label()
        Me.GetNameButton = New System.Windows.Forms.Button()
        Me.ButtonImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ServerNameBox = New DevExpress.XtraEditors.TextEdit()
        Me.ServerNameLabel = New System.Windows.Forms.Label()
        Me.GetIpButton = New System.Windows.Forms.Button()
        Me.LogLevelCombo = New System.Windows.Forms.ComboBox()
        Me.LogLevelLabel = New System.Windows.Forms.Label()
        Me.BindPortBox = New DevExpress.XtraEditors.TextEdit()
        Me.BindPortLabel = New System.Windows.Forms.Label()
        Me.BindIpBox = New DevExpress.XtraEditors.TextEdit()
        Me.BindIpLabel = New System.Windows.Forms.Label()
        Me.CallSettingsGroup = New System.Windows.Forms.GroupBox()
        Me.RangeHintLabel = New System.Windows.Forms.Label()
        Me.SingleValueHintLabel = New System.Windows.Forms.Label()
        Me.GroupHelpLabel = New System.Windows.Forms.Label()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.GroupsListBox = New DevExpress.XtraEditors.ListBoxControl()
        Me.GroupEditBox = New DevExpress.XtraEditors.TextEdit()
        Me.GroupsLabel = New System.Windows.Forms.Label()
        Me.LocalPrefixBox = New DevExpress.XtraEditors.TextEdit()
        Me.LocalPrefixLabel = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.DatabaseGroup = New System.Windows.Forms.GroupBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.DbPathBox = New DevExpress.XtraEditors.TextEdit()
        Me.DbPathLabel = New System.Windows.Forms.Label()
        Me.PurgeGroup = New System.Windows.Forms.GroupBox()
        Me.LogsDaysLabel = New System.Windows.Forms.Label()
        Me.DbDaysLabel = New System.Windows.Forms.Label()
        Me.PurgeLogsBox = New DevExpress.XtraEditors.TextEdit()
        Me.PurgeDbBox = New DevExpress.XtraEditors.TextEdit()
        Me.PurgeLogsCheck = New System.Windows.Forms.CheckBox()
        Me.PurgeDbCheck = New System.Windows.Forms.CheckBox()
        Me.PrivacyGroup = New System.Windows.Forms.GroupBox()
        Me.PrivacyMaskCheck = New System.Windows.Forms.CheckBox()
        Me.PrivacyHintLabel = New System.Windows.Forms.Label()
        Me.ConnectionGroup.SuspendLayout()
        CType(Me.PbxIpBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbxPortBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbxPasswordBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbxUserBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ServiceBindingGroup.SuspendLayout()
        CType(Me.ServerNameBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindPortBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindIpBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CallSettingsGroup.SuspendLayout()
        CType(Me.GroupsListBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupEditBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalPrefixBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DatabaseGroup.SuspendLayout()
        CType(Me.DbPathBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PurgeGroup.SuspendLayout()
        CType(Me.PurgeLogsBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurgeDbBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrivacyGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ConnectionGroup
        '
        Me.ConnectionGroup.Controls.Add(Me.SpeedCombo)
        Me.ConnectionGroup.Controls.Add(Me.SpeedLabel)
        Me.ConnectionGroup.Controls.Add(Me.StopBitsCombo)
        Me.ConnectionGroup.Controls.Add(Me.StopBitsLabel)
        Me.ConnectionGroup.Controls.Add(Me.ParityCombo)
        Me.ConnectionGroup.Controls.Add(Me.ParityLabel)
        Me.ConnectionGroup.Controls.Add(Me.DataBitsCombo)
        Me.ConnectionGroup.Controls.Add(Me.DataBitsLabel)
        Me.ConnectionGroup.Controls.Add(Me.SerialPortCombo)
        Me.ConnectionGroup.Controls.Add(Me.SerialPortLabel)
        Me.ConnectionGroup.Controls.Add(Me.PbxIpLabel)
        Me.ConnectionGroup.Controls.Add(Me.PbxIpBox)
        Me.ConnectionGroup.Controls.Add(Me.PbxPortLabel)
        Me.ConnectionGroup.Controls.Add(Me.ConnectionTypeLabel)
        Me.ConnectionGroup.Controls.Add(Me.PbxPortBox)
        Me.ConnectionGroup.Controls.Add(Me.SerialRadio)
        Me.ConnectionGroup.Controls.Add(Me.DefaultPbxPortLabel)
        Me.ConnectionGroup.Controls.Add(Me.NetRadio)
        Me.ConnectionGroup.Controls.Add(Me.PbxPasswordBox)
        Me.ConnectionGroup.Controls.Add(Me.PasswordLabel)
        Me.ConnectionGroup.Controls.Add(Me.PbxUserBox)
        Me.ConnectionGroup.Controls.Add(Me.UserLabel)
        Me.ConnectionGroup.Location = New System.Drawing.Point(13, 13)
        Me.ConnectionGroup.Name = "GroupBox1"
        Me.ConnectionGroup.Size = New System.Drawing.Size(580, 193)
        Me.ConnectionGroup.TabIndex = 0
        Me.ConnectionGroup.TabStop = False
        Me.ConnectionGroup.Text = "Connessione al centralino"
        '
        'SpeedCombo
        '
        Me.SpeedCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SpeedCombo.Enabled = False
        Me.SpeedCombo.FormattingEnabled = True
        Me.SpeedCombo.Location = New System.Drawing.Point(375, 81)
        Me.SpeedCombo.Name = "cmbVelocità"
        Me.SpeedCombo.Size = New System.Drawing.Size(121, 21)
        Me.SpeedCombo.TabIndex = 8
        '
        'SpeedLabel
        '
        Me.SpeedLabel.AutoSize = True
        Me.SpeedLabel.Location = New System.Drawing.Point(311, 84)
        Me.SpeedLabel.Name = "Label24"
        Me.SpeedLabel.Size = New System.Drawing.Size(48, 13)
        Me.SpeedLabel.TabIndex = 28
        Me.SpeedLabel.Text = "Velocità:"
        '
        'StopBitsCombo
        '
        Me.StopBitsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StopBitsCombo.Enabled = False
        Me.StopBitsCombo.FormattingEnabled = True
        Me.StopBitsCombo.Location = New System.Drawing.Point(375, 159)
        Me.StopBitsCombo.Name = "cmbBitStop"
        Me.StopBitsCombo.Size = New System.Drawing.Size(121, 21)
        Me.StopBitsCombo.TabIndex = 11
        '
        'StopBitsLabel
        '
        Me.StopBitsLabel.AutoSize = True
        Me.StopBitsLabel.Location = New System.Drawing.Point(308, 162)
        Me.StopBitsLabel.Name = "Label23"
        Me.StopBitsLabel.Size = New System.Drawing.Size(56, 13)
        Me.StopBitsLabel.TabIndex = 26
        Me.StopBitsLabel.Text = "Bit di stop:"
        '
        'ParityCombo
        '
        Me.ParityCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ParityCombo.Enabled = False
        Me.ParityCombo.FormattingEnabled = True
        Me.ParityCombo.Location = New System.Drawing.Point(375, 133)
        Me.ParityCombo.Name = "cmbParità"
        Me.ParityCombo.Size = New System.Drawing.Size(121, 21)
        Me.ParityCombo.TabIndex = 10
        '
        'ParityLabel
        '
        Me.ParityLabel.AutoSize = True
        Me.ParityLabel.Location = New System.Drawing.Point(327, 136)
        Me.ParityLabel.Name = "Label22"
        Me.ParityLabel.Size = New System.Drawing.Size(37, 13)
        Me.ParityLabel.TabIndex = 24
        Me.ParityLabel.Text = "Parità:"
        '
        'DataBitsCombo
        '
        Me.DataBitsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataBitsCombo.Enabled = False
        Me.DataBitsCombo.FormattingEnabled = True
        Me.DataBitsCombo.Location = New System.Drawing.Point(375, 107)
        Me.DataBitsCombo.Name = "cmbBitDati"
        Me.DataBitsCombo.Size = New System.Drawing.Size(121, 21)
        Me.DataBitsCombo.TabIndex = 9
        '
        'DataBitsLabel
        '
        Me.DataBitsLabel.AutoSize = True
        Me.DataBitsLabel.Location = New System.Drawing.Point(311, 110)
        Me.DataBitsLabel.Name = "Label21"
        Me.DataBitsLabel.Size = New System.Drawing.Size(53, 13)
        Me.DataBitsLabel.TabIndex = 22
        Me.DataBitsLabel.Text = "Bit di dati:"
        '
        'SerialPortCombo
        '
        Me.SerialPortCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SerialPortCombo.Enabled = False
        Me.SerialPortCombo.FormattingEnabled = True
        Me.SerialPortCombo.Location = New System.Drawing.Point(374, 55)
        Me.SerialPortCombo.Name = "cmbSerialPort"
        Me.SerialPortCombo.Size = New System.Drawing.Size(121, 21)
        Me.SerialPortCombo.TabIndex = 7
        '
        'SerialPortLabel
        '
        Me.SerialPortLabel.AutoSize = True
        Me.SerialPortLabel.Location = New System.Drawing.Point(296, 58)
        Me.SerialPortLabel.Name = "Label20"
        Me.SerialPortLabel.Size = New System.Drawing.Size(68, 13)
        Me.SerialPortLabel.TabIndex = 20
        Me.SerialPortLabel.Text = "Porta seriale:"
        '
        'PbxIpLabel
        '
        Me.PbxIpLabel.AutoSize = True
        Me.PbxIpLabel.Location = New System.Drawing.Point(19, 110)
        Me.PbxIpLabel.Name = "Label1"
        Me.PbxIpLabel.Size = New System.Drawing.Size(61, 13)
        Me.PbxIpLabel.TabIndex = 0
        Me.PbxIpLabel.Text = "Indirizzo IP:"
        '
        'PbxIpBox
        '
        Me.PbxIpBox.Location = New System.Drawing.Point(87, 107)
        Me.PbxIpBox.Name = "txtPBXIP"
        Me.PbxIpBox.Properties.Mask.EditMask = "(([0-1]?[0-9]{1,2}\.)|(2[0-4][0-9]\.)|(25[0-5]\.)){3}(([0-1]?[0-9]{1,2})|(2[0-4][" & _
    "0-9])|(25[0-5]))"
        Me.PbxIpBox.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.PbxIpBox.Size = New System.Drawing.Size(166, 20)
        Me.PbxIpBox.TabIndex = 5
        '
        'PbxPortLabel
        '
        Me.PbxPortLabel.AutoSize = True
        Me.PbxPortLabel.Location = New System.Drawing.Point(45, 136)
        Me.PbxPortLabel.Name = "Label2"
        Me.PbxPortLabel.Size = New System.Drawing.Size(35, 13)
        Me.PbxPortLabel.TabIndex = 2
        Me.PbxPortLabel.Text = "Porta:"
        '
        'ConnectionTypeLabel
        '
        Me.ConnectionTypeLabel.AutoSize = True
        Me.ConnectionTypeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConnectionTypeLabel.Location = New System.Drawing.Point(6, 28)
        Me.ConnectionTypeLabel.Name = "Label19"
        Me.ConnectionTypeLabel.Size = New System.Drawing.Size(111, 13)
        Me.ConnectionTypeLabel.TabIndex = 19
        Me.ConnectionTypeLabel.Text = "Tipo connessione:"
        '
        'PbxPortBox
        '
        Me.PbxPortBox.Location = New System.Drawing.Point(87, 133)
        Me.PbxPortBox.Name = "txtPBXPort"
        Me.PbxPortBox.Properties.Mask.EditMask = "\d?\d?\d?\d?\d?"
        Me.PbxPortBox.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        Me.PbxPortBox.Size = New System.Drawing.Size(47, 20)
        Me.PbxPortBox.TabIndex = 6
        '
        'SerialRadio
        '
        Me.SerialRadio.AutoSize = True
        Me.SerialRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialRadio.Location = New System.Drawing.Point(431, 26)
        Me.SerialRadio.Name = "radioTipoConn2"
        Me.SerialRadio.Size = New System.Drawing.Size(64, 17)
        Me.SerialRadio.TabIndex = 2
        Me.SerialRadio.Text = "Seriale"
        Me.SerialRadio.UseVisualStyleBackColor = True
        '
        'DefaultPbxPortLabel
        '
        Me.DefaultPbxPortLabel.AutoSize = True
        Me.DefaultPbxPortLabel.Location = New System.Drawing.Point(140, 136)
        Me.DefaultPbxPortLabel.Name = "Label18"
        Me.DefaultPbxPortLabel.Size = New System.Drawing.Size(77, 13)
        Me.DefaultPbxPortLabel.TabIndex = 16
        Me.DefaultPbxPortLabel.Text = "(Default: 2300)"
        '
        'NetRadio
        '
        Me.NetRadio.AutoSize = True
        Me.NetRadio.Checked = True
        Me.NetRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetRadio.Location = New System.Drawing.Point(202, 26)
        Me.NetRadio.Name = "radioTipoConn1"
        Me.NetRadio.Size = New System.Drawing.Size(52, 17)
        Me.NetRadio.TabIndex = 1
        Me.NetRadio.TabStop = True
        Me.NetRadio.Text = "Rete"
        Me.NetRadio.UseVisualStyleBackColor = True
        '
        'PbxPasswordBox
        '
        Me.PbxPasswordBox.Location = New System.Drawing.Point(87, 81)
        Me.PbxPasswordBox.Name = "txtPBXPassword"
        Me.PbxPasswordBox.Size = New System.Drawing.Size(167, 20)
        Me.PbxPasswordBox.TabIndex = 4
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(21, 84)
        Me.PasswordLabel.Name = "Label4"
        Me.PasswordLabel.Size = New System.Drawing.Size(56, 13)
        Me.PasswordLabel.TabIndex = 6
        Me.PasswordLabel.Text = "Password:"
        '
        'PbxUserBox
        '
        Me.PbxUserBox.Location = New System.Drawing.Point(87, 55)
        Me.PbxUserBox.Name = "txtPBXUser"
        Me.PbxUserBox.Size = New System.Drawing.Size(167, 20)
        Me.PbxUserBox.TabIndex = 3
        '
        'UserLabel
        '
        Me.UserLabel.AutoSize = True
        Me.UserLabel.Location = New System.Drawing.Point(6, 58)
        Me.UserLabel.Name = "Label3"
        Me.UserLabel.Size = New System.Drawing.Size(71, 13)
        Me.UserLabel.TabIndex = 4
        Me.UserLabel.Text = "Nome utente:"
        '
        'ServiceBindingGroup
        '
        Me.ServiceBindingGroup.Controls.Add(Me.DefaultBindPortLabel)
        Me.ServiceBindingGroup.Controls.Add(Me.GetNameButton)
        Me.ServiceBindingGroup.Controls.Add(Me.ServerNameBox)
        Me.ServiceBindingGroup.Controls.Add(Me.ServerNameLabel)
        Me.ServiceBindingGroup.Controls.Add(Me.GetIpButton)
        Me.ServiceBindingGroup.Controls.Add(Me.LogLevelCombo)
        Me.ServiceBindingGroup.Controls.Add(Me.LogLevelLabel)
        Me.ServiceBindingGroup.Controls.Add(Me.BindPortBox)
        Me.ServiceBindingGroup.Controls.Add(Me.BindPortLabel)
        Me.ServiceBindingGroup.Controls.Add(Me.BindIpBox)
        Me.ServiceBindingGroup.Controls.Add(Me.BindIpLabel)
        Me.ServiceBindingGroup.Location = New System.Drawing.Point(13, 212)
        Me.ServiceBindingGroup.Name = "GroupBox2"
        Me.ServiceBindingGroup.Size = New System.Drawing.Size(579, 85)
        Me.ServiceBindingGroup.TabIndex = 1
        Me.ServiceBindingGroup.TabStop = False
        Me.ServiceBindingGroup.Text = "Binding servizio"
        '
        'DefaultBindPortLabel
        '
        Me.DefaultBindPortLabel.AutoSize = True
        Me.DefaultBindPortLabel.Location = New System.Drawing.Point(418, 56)
        Me.DefaultBindPortLabel.Name = "Label17"
        Me.DefaultBindPortLabel.Size = New System.Drawing.Size(77, 13)
        Me.DefaultBindPortLabel.TabIndex = 15
        Me.DefaultBindPortLabel.Text = "(Default: 3570)"
        '
        'GetNameButton
        '
        Me.GetNameButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GetNameButton.ImageIndex = 0
        Me.GetNameButton.ImageList = Me.ButtonImages
        Me.GetNameButton.Location = New System.Drawing.Point(253, 24)
        Me.GetNameButton.Name = "btnGetName"
        Me.GetNameButton.Size = New System.Drawing.Size(24, 24)
        Me.GetNameButton.TabIndex = 6
        Me.GetNameButton.UseVisualStyleBackColor = True
        '
        'ButtonImages
        '
        Me.ButtonImages.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ButtonImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ButtonImages.Images.SetKeyName(0, "eye.png")
        '
        'ServerNameBox
        '
        Me.ServerNameBox.Location = New System.Drawing.Point(88, 26)
        Me.ServerNameBox.Name = "txtServerName"
        Me.ServerNameBox.Size = New System.Drawing.Size(163, 20)
        Me.ServerNameBox.TabIndex = 5
        '
        'ServerNameLabel
        '
        Me.ServerNameLabel.AutoSize = True
        Me.ServerNameLabel.Location = New System.Drawing.Point(10, 29)
        Me.ServerNameLabel.Name = "Label16"
        Me.ServerNameLabel.Size = New System.Drawing.Size(72, 13)
        Me.ServerNameLabel.TabIndex = 14
        Me.ServerNameLabel.Text = "Nome Server:"
        '
        'GetIpButton
        '
        Me.GetIpButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GetIpButton.ImageIndex = 0
        Me.GetIpButton.ImageList = Me.ButtonImages
        Me.GetIpButton.Location = New System.Drawing.Point(525, 25)
        Me.GetIpButton.Name = "btnGetIP"
        Me.GetIpButton.Size = New System.Drawing.Size(24, 24)
        Me.GetIpButton.TabIndex = 8
        Me.GetIpButton.UseVisualStyleBackColor = True
        '
        'LogLevelCombo
        '
        Me.LogLevelCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LogLevelCombo.FormattingEnabled = True
        Me.LogLevelCombo.Location = New System.Drawing.Point(106, 53)
        Me.LogLevelCombo.Name = "cmbLogLevel"
        Me.LogLevelCombo.Size = New System.Drawing.Size(121, 21)
        Me.LogLevelCombo.TabIndex = 9
        '
        'LogLevelLabel
        '
        Me.LogLevelLabel.AutoSize = True
        Me.LogLevelLabel.Location = New System.Drawing.Point(12, 56)
        Me.LogLevelLabel.Name = "Label12"
        Me.LogLevelLabel.Size = New System.Drawing.Size(88, 13)
        Me.LogLevelLabel.TabIndex = 13
        Me.LogLevelLabel.Text = "Livello di logging:"
        '
        'BindPortBox
        '
        Me.BindPortBox.Location = New System.Drawing.Point(360, 53)
        Me.BindPortBox.Name = "txtBindPort"
        Me.BindPortBox.Properties.Mask.EditMask = "\d?\d?\d?\d?\d?"
        Me.BindPortBox.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        Me.BindPortBox.Size = New System.Drawing.Size(47, 20)
        Me.BindPortBox.TabIndex = 10
        '
        'BindPortLabel
        '
        Me.BindPortLabel.AutoSize = True
        Me.BindPortLabel.Location = New System.Drawing.Point(318, 56)
        Me.BindPortLabel.Name = "Label6"
        Me.BindPortLabel.Size = New System.Drawing.Size(35, 13)
        Me.BindPortLabel.TabIndex = 8
        Me.BindPortLabel.Text = "Porta:"
        '
        'BindIpBox
        '
        Me.BindIpBox.Location = New System.Drawing.Point(360, 27)
        Me.BindIpBox.Name = "txtBindIP"
        Me.BindIpBox.Properties.Mask.EditMask = "(([0-1]?[0-9]{1,2}\.)|(2[0-4][0-9]\.)|(25[0-5]\.)){3}(([0-1]?[0-9]{1,2})|(2[0-4][" & _
    "0-9])|(25[0-5]))"
        Me.BindIpBox.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.BindIpBox.Size = New System.Drawing.Size(163, 20)
        Me.BindIpBox.TabIndex = 7
        '
        'BindIpLabel
        '
        Me.BindIpLabel.AutoSize = True
        Me.BindIpLabel.Location = New System.Drawing.Point(292, 30)
        Me.BindIpLabel.Name = "Label5"
        Me.BindIpLabel.Size = New System.Drawing.Size(61, 13)
        Me.BindIpLabel.TabIndex = 2
        Me.BindIpLabel.Text = "Indirizzo IP:"
        '
        'CallSettingsGroup
        '
        Me.CallSettingsGroup.Controls.Add(Me.PrivacyHintLabel)
        Me.CallSettingsGroup.Controls.Add(Me.RangeHintLabel)
        Me.CallSettingsGroup.Controls.Add(Me.SingleValueHintLabel)
        Me.CallSettingsGroup.Controls.Add(Me.GroupHelpLabel)
        Me.CallSettingsGroup.Controls.Add(Me.RemoveButton)
        Me.CallSettingsGroup.Controls.Add(Me.AddButton)
        Me.CallSettingsGroup.Controls.Add(Me.GroupsListBox)
        Me.CallSettingsGroup.Controls.Add(Me.GroupEditBox)
        Me.CallSettingsGroup.Controls.Add(Me.GroupsLabel)
        Me.CallSettingsGroup.Controls.Add(Me.LocalPrefixBox)
        Me.CallSettingsGroup.Controls.Add(Me.LocalPrefixLabel)
        Me.CallSettingsGroup.Location = New System.Drawing.Point(13, 446)
        Me.CallSettingsGroup.Name = "GroupBox3"
        Me.CallSettingsGroup.Size = New System.Drawing.Size(580, 131)
        Me.CallSettingsGroup.TabIndex = 4
        Me.CallSettingsGroup.TabStop = False
        Me.CallSettingsGroup.Text = "Impostazioni chiamate"
        '
        'RangeHintLabel
        '
        Me.RangeHintLabel.AutoSize = True
        Me.RangeHintLabel.Location = New System.Drawing.Point(104, 92)
        Me.RangeHintLabel.Name = "Label13"
        Me.RangeHintLabel.Size = New System.Drawing.Size(155, 13)
        Me.RangeHintLabel.TabIndex = 20
        Me.RangeHintLabel.Text = "(Ex. ""600-700""). Le chiamate ai"
        '
        'SingleValueHintLabel
        '
        Me.SingleValueHintLabel.AutoSize = True
        Me.SingleValueHintLabel.Location = New System.Drawing.Point(106, 77)
        Me.SingleValueHintLabel.Name = "Label9"
        Me.SingleValueHintLabel.Size = New System.Drawing.Size(163, 13)
        Me.SingleValueHintLabel.TabIndex = 19
        Me.SingleValueHintLabel.Text = "valore (Ex. ""601"") o un intervallo "
        '
        'GroupHelpLabel
        '
        Me.GroupHelpLabel.AutoSize = True
        Me.GroupHelpLabel.Location = New System.Drawing.Point(6, 63)
        Me.GroupHelpLabel.Name = "Label10"
        Me.GroupHelpLabel.Size = New System.Drawing.Size(245, 13)
        Me.GroupHelpLabel.TabIndex = 18
        Me.GroupHelpLabel.Text = "Grupppi di risposta:   E' possibile inserire un singolo"
        '
        'RemoveButton
        '
        Me.RemoveButton.Location = New System.Drawing.Point(479, 46)
        Me.RemoveButton.Name = "btnRemove"
        Me.RemoveButton.Size = New System.Drawing.Size(75, 23)
        Me.RemoveButton.TabIndex = 20
        Me.RemoveButton.Text = "Rimuovi"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(480, 17)
        Me.AddButton.Name = "btnAdd"
        Me.AddButton.Size = New System.Drawing.Size(75, 23)
        Me.AddButton.TabIndex = 18
        Me.AddButton.Text = "Aggiungi"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'GroupsListBox
        '
        Me.GroupsListBox.Location = New System.Drawing.Point(279, 46)
        Me.GroupsListBox.Name = "ListBoxControl1"
        Me.GroupsListBox.Size = New System.Drawing.Size(195, 76)
        Me.GroupsListBox.TabIndex = 19
        Me.GroupsListBox.TabStop = False
        '
        'GroupEditBox
        '
        Me.GroupEditBox.Location = New System.Drawing.Point(279, 19)
        Me.GroupEditBox.Name = "txtGroupEdit"
        Me.GroupEditBox.Size = New System.Drawing.Size(195, 20)
        Me.GroupEditBox.TabIndex = 17
        '
        'GroupsLabel
        '
        Me.GroupsLabel.AutoSize = True
        Me.GroupsLabel.Location = New System.Drawing.Point(193, 22)
        Me.GroupsLabel.Name = "Label8"
        Me.GroupsLabel.Size = New System.Drawing.Size(80, 13)
        Me.GroupsLabel.TabIndex = 12
        Me.GroupsLabel.Text = "Gruppi risposta:"
        '
        'LocalPrefixBox
        '
        Me.LocalPrefixBox.Location = New System.Drawing.Point(106, 19)
        Me.LocalPrefixBox.Name = "txtLocalPrefix"
        Me.LocalPrefixBox.Properties.Mask.EditMask = "\d?\d?\d?\d?\d?\d?\d?\d?\d?"
        Me.LocalPrefixBox.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        Me.LocalPrefixBox.Size = New System.Drawing.Size(63, 20)
        Me.LocalPrefixBox.TabIndex = 16
        '
        'LocalPrefixLabel
        '
        Me.LocalPrefixLabel.AutoSize = True
        Me.LocalPrefixLabel.Location = New System.Drawing.Point(21, 22)
        Me.LocalPrefixLabel.Name = "Label7"
        Me.LocalPrefixLabel.Size = New System.Drawing.Size(78, 13)
        Me.LocalPrefixLabel.TabIndex = 10
        Me.LocalPrefixLabel.Text = "Prefisso locale:"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(487, 643)
        Me.SaveButton.Name = "btnSave"
        Me.SaveButton.Size = New System.Drawing.Size(106, 49)
        Me.SaveButton.TabIndex = 24
        Me.SaveButton.Text = "Salva"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(375, 643)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(106, 49)
        Me.CloseButton.TabIndex = 23
        Me.CloseButton.Text = "Chiudi"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'DatabaseGroup
        '
        Me.DatabaseGroup.Controls.Add(Me.BrowseButton)
        Me.DatabaseGroup.Controls.Add(Me.DbPathBox)
        Me.DatabaseGroup.Controls.Add(Me.DbPathLabel)
        Me.DatabaseGroup.Location = New System.Drawing.Point(13, 303)
        Me.DatabaseGroup.Name = "GroupBox4"
        Me.DatabaseGroup.Size = New System.Drawing.Size(579, 58)
        Me.DatabaseGroup.TabIndex = 2
        Me.DatabaseGroup.TabStop = False
        Me.DatabaseGroup.Text = "Database"
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(490, 23)
        Me.BrowseButton.Name = "btnSfoglia"
        Me.BrowseButton.Size = New System.Drawing.Size(83, 23)
        Me.BrowseButton.TabIndex = 11
        Me.BrowseButton.Text = "Sfoglia"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'DbPathBox
        '
        Me.DbPathBox.Location = New System.Drawing.Point(100, 25)
        Me.DbPathBox.Name = "txtDBPath"
        Me.DbPathBox.Size = New System.Drawing.Size(384, 20)
        Me.DbPathBox.TabIndex = 0
        Me.DbPathBox.TabStop = False
        '
        'DbPathLabel
        '
        Me.DbPathLabel.AutoSize = True
        Me.DbPathLabel.Location = New System.Drawing.Point(21, 28)
        Me.DbPathLabel.Name = "Label11"
        Me.DbPathLabel.Size = New System.Drawing.Size(73, 13)
        Me.DbPathLabel.TabIndex = 6
        Me.DbPathLabel.Text = "File database:"
        '
        'PurgeGroup
        '
        Me.PurgeGroup.Controls.Add(Me.LogsDaysLabel)
        Me.PurgeGroup.Controls.Add(Me.DbDaysLabel)
        Me.PurgeGroup.Controls.Add(Me.PurgeLogsBox)
        Me.PurgeGroup.Controls.Add(Me.PurgeDbBox)
        Me.PurgeGroup.Controls.Add(Me.PurgeLogsCheck)
        Me.PurgeGroup.Controls.Add(Me.PurgeDbCheck)
        Me.PurgeGroup.Location = New System.Drawing.Point(13, 367)
        Me.PurgeGroup.Name = "GroupBox5"
        Me.PurgeGroup.Size = New System.Drawing.Size(579, 73)
        Me.PurgeGroup.TabIndex = 3
        Me.PurgeGroup.TabStop = False
        Me.PurgeGroup.Text = "Pulizia automatica dei dati"
        '
        'LogsDaysLabel
        '
        Me.LogsDaysLabel.AutoSize = True
        Me.LogsDaysLabel.Location = New System.Drawing.Point(332, 45)
        Me.LogsDaysLabel.Name = "Label15"
        Me.LogsDaysLabel.Size = New System.Drawing.Size(35, 13)
        Me.LogsDaysLabel.TabIndex = 5
        Me.LogsDaysLabel.Text = "giorni."
        '
        'DbDaysLabel
        '
        Me.DbDaysLabel.AutoSize = True
        Me.DbDaysLabel.Location = New System.Drawing.Point(410, 23)
        Me.DbDaysLabel.Name = "Label14"
        Me.DbDaysLabel.Size = New System.Drawing.Size(35, 13)
        Me.DbDaysLabel.TabIndex = 4
        Me.DbDaysLabel.Text = "giorni."
        '
        'PurgeLogsBox
        '
        Me.PurgeLogsBox.Location = New System.Drawing.Point(288, 42)
        Me.PurgeLogsBox.Name = "txtPurgeLogs"
        Me.PurgeLogsBox.Properties.Mask.EditMask = "\d?\d?\d?\d?"
        Me.PurgeLogsBox.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        Me.PurgeLogsBox.Size = New System.Drawing.Size(38, 20)
        Me.PurgeLogsBox.TabIndex = 15
        '
        'PurgeDbBox
        '
        Me.PurgeDbBox.Location = New System.Drawing.Point(366, 20)
        Me.PurgeDbBox.Name = "txtPurgeDB"
        Me.PurgeDbBox.Properties.Mask.EditMask = "\d?\d?\d?\d?"
        Me.PurgeDbBox.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Regular
        Me.PurgeDbBox.Size = New System.Drawing.Size(38, 20)
        Me.PurgeDbBox.TabIndex = 13
        '
        'PurgeLogsCheck
        '
        Me.PurgeLogsCheck.AutoSize = True
        Me.PurgeLogsCheck.Location = New System.Drawing.Point(20, 45)
        Me.PurgeLogsCheck.Name = "chkPurgeLogs"
        Me.PurgeLogsCheck.Size = New System.Drawing.Size(258, 17)
        Me.PurgeLogsCheck.TabIndex = 14
        Me.PurgeLogsCheck.Text = "Elimina automaticamente i file di log più vecchi di " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.PurgeLogsCheck.UseVisualStyleBackColor = True
        '
        'PurgeDbCheck
        '
        Me.PurgeDbCheck.AutoSize = True
        Me.PurgeDbCheck.Location = New System.Drawing.Point(20, 22)
        Me.PurgeDbCheck.Name = "chkPurgeDB"
        Me.PurgeDbCheck.Size = New System.Drawing.Size(333, 17)
        Me.PurgeDbCheck.TabIndex = 12
        Me.PurgeDbCheck.Text = "Elimina automaticamente dal database le chiamate più vecchie di"
        Me.PurgeDbCheck.UseVisualStyleBackColor = True
        '
        'PrivacyGroup
        '
        Me.PrivacyGroup.Controls.Add(Me.PrivacyMaskCheck)
        Me.PrivacyGroup.Location = New System.Drawing.Point(13, 583)
        Me.PrivacyGroup.Name = "GroupBox6"
        Me.PrivacyGroup.Size = New System.Drawing.Size(580, 54)
        Me.PrivacyGroup.TabIndex = 21
        Me.PrivacyGroup.TabStop = False
        Me.PrivacyGroup.Text = "Privacy"
        '
        'PrivacyMaskCheck
        '
        Me.PrivacyMaskCheck.AutoSize = True
        Me.PrivacyMaskCheck.Checked = True
        Me.PrivacyMaskCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrivacyMaskCheck.Location = New System.Drawing.Point(20, 25)
        Me.PrivacyMaskCheck.Name = "chkPrivacyMask"
        Me.PrivacyMaskCheck.Size = New System.Drawing.Size(399, 17)
        Me.PrivacyMaskCheck.TabIndex = 22
        Me.PrivacyMaskCheck.Text = "Mascheramento delle ultime tre cifre dei numeri telefonici (Ex. 123-456789XXX)."
        Me.PrivacyMaskCheck.UseVisualStyleBackColor = True
        '
        'PrivacyHintLabel
        '
        Me.PrivacyHintLabel.AutoSize = True
        Me.PrivacyHintLabel.Location = New System.Drawing.Point(104, 106)
        Me.PrivacyHintLabel.Name = "Label25"
        Me.PrivacyHintLabel.Size = New System.Drawing.Size(151, 13)
        Me.PrivacyHintLabel.TabIndex = 21
        Me.PrivacyHintLabel.Text = "gruppi non verranno registrate."
        '
        'ConfServ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 697)
        Me.Controls.Add(Me.PrivacyGroup)
        Me.Controls.Add(Me.PurgeGroup)
        Me.Controls.Add(Me.DatabaseGroup)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CallSettingsGroup)
        Me.Controls.Add(Me.ServiceBindingGroup)
        Me.Controls.Add(Me.ConnectionGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfServ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMDRApp - Configurazione servizio"
        Me.ConnectionGroup.ResumeLayout(False)
        Me.ConnectionGroup.PerformLayout()
        CType(Me.PbxIpBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbxPortBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbxPasswordBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbxUserBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ServiceBindingGroup.ResumeLayout(False)
        Me.ServiceBindingGroup.PerformLayout()
        CType(Me.ServerNameBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindPortBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindIpBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CallSettingsGroup.ResumeLayout(False)
        Me.CallSettingsGroup.PerformLayout()
        CType(Me.GroupsListBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupEditBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalPrefixBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DatabaseGroup.ResumeLayout(False)
        Me.DatabaseGroup.PerformLayout()
        CType(Me.DbPathBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PurgeGroup.ResumeLayout(False)
        Me.PurgeGroup.PerformLayout()
        CType(Me.PurgeLogsBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurgeDbBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrivacyGroup.ResumeLayout(False)
        Me.PrivacyGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ConnectionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PbxPasswordBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PbxUserBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents ServiceBindingGroup As System.Windows.Forms.GroupBox
    Friend WithEvents BindPortBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BindPortLabel As System.Windows.Forms.Label
    Friend WithEvents BindIpBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BindIpLabel As System.Windows.Forms.Label
    Friend WithEvents CallSettingsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents GroupsListBox As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents GroupEditBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupsLabel As System.Windows.Forms.Label
    Friend WithEvents LocalPrefixBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LocalPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents DatabaseGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DbPathBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DbPathLabel As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents LogLevelLabel As System.Windows.Forms.Label
    Friend WithEvents LogLevelCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupHelpLabel As System.Windows.Forms.Label
    Friend WithEvents RangeHintLabel As System.Windows.Forms.Label
    Friend WithEvents SingleValueHintLabel As System.Windows.Forms.Label
    Friend WithEvents PurgeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents LogsDaysLabel As System.Windows.Forms.Label
    Friend WithEvents DbDaysLabel As System.Windows.Forms.Label
    Friend WithEvents PurgeLogsBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PurgeDbBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PurgeLogsCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PurgeDbCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GetIpButton As System.Windows.Forms.Button
    Friend WithEvents ButtonImages As System.Windows.Forms.ImageList
    Friend WithEvents GetNameButton As System.Windows.Forms.Button
    Friend WithEvents ServerNameBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ServerNameLabel As System.Windows.Forms.Label
    Friend WithEvents DefaultBindPortLabel As System.Windows.Forms.Label
    Friend WithEvents StopBitsCombo As System.Windows.Forms.ComboBox
    Friend WithEvents StopBitsLabel As System.Windows.Forms.Label
    Friend WithEvents ParityCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ParityLabel As System.Windows.Forms.Label
    Friend WithEvents DataBitsCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DataBitsLabel As System.Windows.Forms.Label
    Friend WithEvents SerialPortCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SerialPortLabel As System.Windows.Forms.Label
    Friend WithEvents PbxIpLabel As System.Windows.Forms.Label
    Friend WithEvents PbxIpBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PbxPortLabel As System.Windows.Forms.Label
    Friend WithEvents ConnectionTypeLabel As System.Windows.Forms.Label
    Friend WithEvents PbxPortBox As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SerialRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DefaultPbxPortLabel As System.Windows.Forms.Label
    Friend WithEvents NetRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SpeedCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SpeedLabel As System.Windows.Forms.Label
    Friend WithEvents PrivacyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PrivacyMaskCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PrivacyHintLabel As System.Windows.Forms.Label

End Class
End Namespace
