Namespace SMDRApp_Service_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfCosts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfCosts))
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.StandardRatesLabel = New System.Windows.Forms.Label()
        Me.CustomRatesLabel = New System.Windows.Forms.Label()
        Me.UrbanCostLabel = New System.Windows.Forms.Label()
        Me.ExtraUrbanCostLabel = New System.Windows.Forms.Label()
        Me.InternationalCostLabel = New System.Windows.Forms.Label()
        Me.MobileCostLabel = New System.Windows.Forms.Label()
        Me.Plan1CostEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Plan2CostEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Plan3CostEdit = New DevExpress.XtraEditors.TextEdit()
        Me.UrbanUnitLabel = New System.Windows.Forms.Label()
        Me.ExtraUrbanUnitLabel = New System.Windows.Forms.Label()
        Me.InternationalUnitLabel = New System.Windows.Forms.Label()
        Me.MobileUnitLabel = New System.Windows.Forms.Label()
        Me.UrbanPulseLabel = New System.Windows.Forms.Label()
        Me.ExtraUrbanPulseLabel = New System.Windows.Forms.Label()
        Me.InternationalPulseLabel = New System.Windows.Forms.Label()
        Me.MobilePulseLabel = New System.Windows.Forms.Label()
        Me.Plan0SrEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Plan1SrEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Plan2SrEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Plan3SrEdit = New DevExpress.XtraEditors.TextEdit()
        Me.Plan0CurrencyLabel = New System.Windows.Forms.Label()
        Me.Plan3CurrencyLabel = New System.Windows.Forms.Label()
        Me.Plan2CurrencyLabel = New System.Windows.Forms.Label()
        Me.Plan1CurrencyLabel = New System.Windows.Forms.Label()
        Me.NumberLabel = New System.Windows.Forms.Label()
        Me.NumberEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CostLabel = New System.Windows.Forms.Label()
        Me.CostUnitLabel = New System.Windows.Forms.Label()
        Me.CostEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CostCurrencyLabel = New System.Windows.Forms.Label()
        Me.SrEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SrLabel = New System.Windows.Forms.Label()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.Plan0CostEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DescriptionEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CostColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SrColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        CType(Me.Plan1CostEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plan2CostEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plan3CostEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plan0SrEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plan1SrEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plan2SrEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plan3SrEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SrEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plan0CostEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DescriptionEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(429, 410)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(108, 49)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Chiudi"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(545, 410)
        Me.SaveButton.Name = "btnSave"
        Me.SaveButton.Size = New System.Drawing.Size(106, 49)
        Me.SaveButton.TabIndex = 14
        Me.SaveButton.Text = "Salva"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'StandardRatesLabel
        '
        Me.StandardRatesLabel.AutoSize = True
        Me.StandardRatesLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StandardRatesLabel.Location = New System.Drawing.Point(13, 13)
        Me.StandardRatesLabel.Name = "Label1"
        Me.StandardRatesLabel.Size = New System.Drawing.Size(137, 20)
        Me.StandardRatesLabel.TabIndex = 7
        Me.StandardRatesLabel.Text = "Tariffe standard"
        '
        'CustomRatesLabel
        '
        Me.CustomRatesLabel.AutoSize = True
        Me.CustomRatesLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomRatesLabel.Location = New System.Drawing.Point(13, 162)
        Me.CustomRatesLabel.Name = "Label2"
        Me.CustomRatesLabel.Size = New System.Drawing.Size(183, 20)
        Me.CustomRatesLabel.TabIndex = 8
        Me.CustomRatesLabel.Text = "Tariffe personalizzate"
        '
        'UrbanCostLabel
        '
        Me.UrbanCostLabel.AutoSize = True
        Me.UrbanCostLabel.Location = New System.Drawing.Point(45, 49)
        Me.UrbanCostLabel.Name = "Label3"
        Me.UrbanCostLabel.Size = New System.Drawing.Size(197, 13)
        Me.UrbanCostLabel.TabIndex = 9
        Me.UrbanCostLabel.Text = "Costo al minuto per le telefonate urbane:"
        '
        'ExtraUrbanCostLabel
        '
        Me.ExtraUrbanCostLabel.AutoSize = True
        Me.ExtraUrbanCostLabel.Location = New System.Drawing.Point(19, 75)
        Me.ExtraUrbanCostLabel.Name = "Label4"
        Me.ExtraUrbanCostLabel.Size = New System.Drawing.Size(223, 13)
        Me.ExtraUrbanCostLabel.TabIndex = 10
        Me.ExtraUrbanCostLabel.Text = "Costo al minuto per le telefonate extra urbane:"
        '
        'InternationalCostLabel
        '
        Me.InternationalCostLabel.AutoSize = True
        Me.InternationalCostLabel.Location = New System.Drawing.Point(17, 101)
        Me.InternationalCostLabel.Name = "Label5"
        Me.InternationalCostLabel.Size = New System.Drawing.Size(225, 13)
        Me.InternationalCostLabel.TabIndex = 11
        Me.InternationalCostLabel.Text = "Costo al minuto per le telefonate internazionali:"
        '
        'MobileCostLabel
        '
        Me.MobileCostLabel.AutoSize = True
        Me.MobileCostLabel.Location = New System.Drawing.Point(14, 127)
        Me.MobileCostLabel.Name = "Label6"
        Me.MobileCostLabel.Size = New System.Drawing.Size(228, 13)
        Me.MobileCostLabel.TabIndex = 12
        Me.MobileCostLabel.Text = "Costo al minuto per le telefonate verso cellulari:"
        '
        'Plan1CostEdit
        '
        Me.Plan1CostEdit.Location = New System.Drawing.Point(248, 72)
        Me.Plan1CostEdit.Name = "txtPlan1_Cost"
        Me.Plan1CostEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.Plan1CostEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.Plan1CostEdit.Size = New System.Drawing.Size(57, 20)
        Me.Plan1CostEdit.TabIndex = 3
        '
        'Plan2CostEdit
        '
        Me.Plan2CostEdit.Location = New System.Drawing.Point(249, 98)
        Me.Plan2CostEdit.Name = "txtPlan2_Cost"
        Me.Plan2CostEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.Plan2CostEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.Plan2CostEdit.Size = New System.Drawing.Size(57, 20)
        Me.Plan2CostEdit.TabIndex = 5
        '
        'Plan3CostEdit
        '
        Me.Plan3CostEdit.Location = New System.Drawing.Point(248, 124)
        Me.Plan3CostEdit.Name = "txtPlan3_Cost"
        Me.Plan3CostEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.Plan3CostEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.Plan3CostEdit.Size = New System.Drawing.Size(57, 20)
        Me.Plan3CostEdit.TabIndex = 7
        '
        'UrbanUnitLabel
        '
        Me.UrbanUnitLabel.AutoSize = True
        Me.UrbanUnitLabel.Location = New System.Drawing.Point(311, 49)
        Me.UrbanUnitLabel.Name = "Label7"
        Me.UrbanUnitLabel.Size = New System.Drawing.Size(43, 13)
        Me.UrbanUnitLabel.TabIndex = 17
        Me.UrbanUnitLabel.Text = "€ / min."
        '
        'ExtraUrbanUnitLabel
        '
        Me.ExtraUrbanUnitLabel.AutoSize = True
        Me.ExtraUrbanUnitLabel.Location = New System.Drawing.Point(311, 75)
        Me.ExtraUrbanUnitLabel.Name = "Label8"
        Me.ExtraUrbanUnitLabel.Size = New System.Drawing.Size(43, 13)
        Me.ExtraUrbanUnitLabel.TabIndex = 18
        Me.ExtraUrbanUnitLabel.Text = "€ / min."
        '
        'InternationalUnitLabel
        '
        Me.InternationalUnitLabel.AutoSize = True
        Me.InternationalUnitLabel.Location = New System.Drawing.Point(312, 101)
        Me.InternationalUnitLabel.Name = "Label9"
        Me.InternationalUnitLabel.Size = New System.Drawing.Size(43, 13)
        Me.InternationalUnitLabel.TabIndex = 19
        Me.InternationalUnitLabel.Text = "€ / min."
        '
        'MobileUnitLabel
        '
        Me.MobileUnitLabel.AutoSize = True
        Me.MobileUnitLabel.Location = New System.Drawing.Point(312, 127)
        Me.MobileUnitLabel.Name = "Label10"
        Me.MobileUnitLabel.Size = New System.Drawing.Size(43, 13)
        Me.MobileUnitLabel.TabIndex = 20
        Me.MobileUnitLabel.Text = "€ / min."
        '
        'UrbanPulseLabel
        '
        Me.UrbanPulseLabel.AutoSize = True
        Me.UrbanPulseLabel.Location = New System.Drawing.Point(375, 49)
        Me.UrbanPulseLabel.Name = "Label11"
        Me.UrbanPulseLabel.Size = New System.Drawing.Size(99, 13)
        Me.UrbanPulseLabel.TabIndex = 21
        Me.UrbanPulseLabel.Text = "Scatto alla risposta:"
        '
        'ExtraUrbanPulseLabel
        '
        Me.ExtraUrbanPulseLabel.AutoSize = True
        Me.ExtraUrbanPulseLabel.Location = New System.Drawing.Point(375, 127)
        Me.ExtraUrbanPulseLabel.Name = "Label12"
        Me.ExtraUrbanPulseLabel.Size = New System.Drawing.Size(99, 13)
        Me.ExtraUrbanPulseLabel.TabIndex = 22
        Me.ExtraUrbanPulseLabel.Text = "Scatto alla risposta:"
        '
        'InternationalPulseLabel
        '
        Me.InternationalPulseLabel.AutoSize = True
        Me.InternationalPulseLabel.Location = New System.Drawing.Point(375, 101)
        Me.InternationalPulseLabel.Name = "Label13"
        Me.InternationalPulseLabel.Size = New System.Drawing.Size(99, 13)
        Me.InternationalPulseLabel.TabIndex = 23
        Me.InternationalPulseLabel.Text = "Scatto alla risposta:"
        '
        'MobilePulseLabel
        '
        Me.MobilePulseLabel.AutoSize = True
        Me.MobilePulseLabel.Location = New System.Drawing.Point(375, 75)
        Me.MobilePulseLabel.Name = "Label14"
        Me.MobilePulseLabel.Size = New System.Drawing.Size(99, 13)
        Me.MobilePulseLabel.TabIndex = 24
        Me.MobilePulseLabel.Text = "Scatto alla risposta:"
        '
        'Plan0SrEdit
        '
        Me.Plan0SrEdit.Location = New System.Drawing.Point(480, 46)
        Me.Plan0SrEdit.Name = "txtPlan0_SR"
        Me.Plan0SrEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.Plan0SrEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.Plan0SrEdit.Size = New System.Drawing.Size(57, 20)
        Me.Plan0SrEdit.TabIndex = 2
        '
        'Plan1SrEdit
        '
        Me.Plan1SrEdit.Location = New System.Drawing.Point(480, 72)
        Me.Plan1SrEdit.Name = "txtPlan1_SR"
        Me.Plan1SrEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.Plan1SrEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.Plan1SrEdit.Size = New System.Drawing.Size(57, 20)
        Me.Plan1SrEdit.TabIndex = 4
        '
        'Plan2SrEdit
        '
        Me.Plan2SrEdit.Location = New System.Drawing.Point(480, 98)
        Me.Plan2SrEdit.Name = "txtPlan2_SR"
        Me.Plan2SrEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.Plan2SrEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.Plan2SrEdit.Size = New System.Drawing.Size(57, 20)
        Me.Plan2SrEdit.TabIndex = 6
        '
        'Plan3SrEdit
        '
        Me.Plan3SrEdit.Location = New System.Drawing.Point(480, 124)
        Me.Plan3SrEdit.Name = "txtPlan3_SR"
        Me.Plan3SrEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.Plan3SrEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.Plan3SrEdit.Size = New System.Drawing.Size(57, 20)
        Me.Plan3SrEdit.TabIndex = 8
        '
        'Plan0CurrencyLabel
        '
        Me.Plan0CurrencyLabel.AutoSize = True
        Me.Plan0CurrencyLabel.Location = New System.Drawing.Point(543, 49)
        Me.Plan0CurrencyLabel.Name = "Label15"
        Me.Plan0CurrencyLabel.Size = New System.Drawing.Size(13, 13)
        Me.Plan0CurrencyLabel.TabIndex = 29
        Me.Plan0CurrencyLabel.Text = "€"
        '
        'Plan3CurrencyLabel
        '
        Me.Plan3CurrencyLabel.AutoSize = True
        Me.Plan3CurrencyLabel.Location = New System.Drawing.Point(543, 127)
        Me.Plan3CurrencyLabel.Name = "Label16"
        Me.Plan3CurrencyLabel.Size = New System.Drawing.Size(13, 13)
        Me.Plan3CurrencyLabel.TabIndex = 30
        Me.Plan3CurrencyLabel.Text = "€"
        '
        'Plan2CurrencyLabel
        '
        Me.Plan2CurrencyLabel.AutoSize = True
        Me.Plan2CurrencyLabel.Location = New System.Drawing.Point(543, 101)
        Me.Plan2CurrencyLabel.Name = "Label17"
        Me.Plan2CurrencyLabel.Size = New System.Drawing.Size(13, 13)
        Me.Plan2CurrencyLabel.TabIndex = 31
        Me.Plan2CurrencyLabel.Text = "€"
        '
        'Plan1CurrencyLabel
        '
        Me.Plan1CurrencyLabel.AutoSize = True
        Me.Plan1CurrencyLabel.Location = New System.Drawing.Point(543, 75)
        Me.Plan1CurrencyLabel.Name = "Label18"
        Me.Plan1CurrencyLabel.Size = New System.Drawing.Size(13, 13)
        Me.Plan1CurrencyLabel.TabIndex = 32
        Me.Plan1CurrencyLabel.Text = "€"
        '
        'NumberLabel
        '
        Me.NumberLabel.AutoSize = True
        Me.NumberLabel.Location = New System.Drawing.Point(326, 203)
        Me.NumberLabel.Name = "Label19"
        Me.NumberLabel.Size = New System.Drawing.Size(47, 13)
        Me.NumberLabel.TabIndex = 33
        Me.NumberLabel.Text = "Numero:"
        '
        'NumberEdit
        '
        Me.NumberEdit.Location = New System.Drawing.Point(379, 200)
        Me.NumberEdit.Name = "txtNum"
        Me.NumberEdit.Size = New System.Drawing.Size(158, 20)
        Me.NumberEdit.TabIndex = 9
        '
        'CostLabel
        '
        Me.CostLabel.AutoSize = True
        Me.CostLabel.Location = New System.Drawing.Point(14, 232)
        Me.CostLabel.Name = "Label20"
        Me.CostLabel.Size = New System.Drawing.Size(37, 13)
        Me.CostLabel.TabIndex = 35
        Me.CostLabel.Text = "Costo:"
        '
        'CostUnitLabel
        '
        Me.CostUnitLabel.AutoSize = True
        Me.CostUnitLabel.Location = New System.Drawing.Point(120, 232)
        Me.CostUnitLabel.Name = "Label21"
        Me.CostUnitLabel.Size = New System.Drawing.Size(43, 13)
        Me.CostUnitLabel.TabIndex = 37
        Me.CostUnitLabel.Text = "€ / min."
        '
        'CostEdit
        '
        Me.CostEdit.Location = New System.Drawing.Point(57, 229)
        Me.CostEdit.Name = "txtCost"
        Me.CostEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.CostEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.CostEdit.Size = New System.Drawing.Size(57, 20)
        Me.CostEdit.TabIndex = 10
        '
        'CostCurrencyLabel
        '
        Me.CostCurrencyLabel.AutoSize = True
        Me.CostCurrencyLabel.Location = New System.Drawing.Point(337, 232)
        Me.CostCurrencyLabel.Name = "Label22"
        Me.CostCurrencyLabel.Size = New System.Drawing.Size(13, 13)
        Me.CostCurrencyLabel.TabIndex = 40
        Me.CostCurrencyLabel.Text = "€"
        '
        'SrEdit
        '
        Me.SrEdit.Location = New System.Drawing.Point(274, 229)
        Me.SrEdit.Name = "txtSR"
        Me.SrEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.SrEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.SrEdit.Size = New System.Drawing.Size(57, 20)
        Me.SrEdit.TabIndex = 11
        '
        'SrLabel
        '
        Me.SrLabel.AutoSize = True
        Me.SrLabel.Location = New System.Drawing.Point(169, 232)
        Me.SrLabel.Name = "Label23"
        Me.SrLabel.Size = New System.Drawing.Size(99, 13)
        Me.SrLabel.TabIndex = 38
        Me.SrLabel.Text = "Scatto alla risposta:"
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(543, 199)
        Me.AddButton.Name = "btnAdd"
        Me.AddButton.Size = New System.Drawing.Size(108, 46)
        Me.AddButton.TabIndex = 12
        Me.AddButton.Text = "Aggiungi"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'RemoveButton
        '
        Me.RemoveButton.Location = New System.Drawing.Point(543, 255)
        Me.RemoveButton.Name = "btnRemove"
        Me.RemoveButton.Size = New System.Drawing.Size(108, 47)
        Me.RemoveButton.TabIndex = 42
        Me.RemoveButton.Text = "Rimuovi"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'Plan0CostEdit
        '
        Me.Plan0CostEdit.Location = New System.Drawing.Point(248, 46)
        Me.Plan0CostEdit.Name = "txtPlan0_Cost"
        Me.Plan0CostEdit.Properties.Mask.EditMask = "#0.0000;"
        Me.Plan0CostEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.Plan0CostEdit.Size = New System.Drawing.Size(57, 20)
        Me.Plan0CostEdit.TabIndex = 1
        '
        'DescriptionEdit
        '
        Me.DescriptionEdit.Location = New System.Drawing.Point(85, 200)
        Me.DescriptionEdit.Name = "txtDesc"
        Me.DescriptionEdit.Size = New System.Drawing.Size(235, 20)
        Me.DescriptionEdit.TabIndex = 46
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(14, 203)
        Me.DescriptionLabel.Name = "Label24"
        Me.DescriptionLabel.Size = New System.Drawing.Size(65, 13)
        Me.DescriptionLabel.TabIndex = 47
        Me.DescriptionLabel.Text = "Descrizione:"
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DescriptionColumn, Me.NumberColumn, Me.TypeColumn, Me.CostColumn, Me.SrColumn})
        Me.Grid.Location = New System.Drawing.Point(17, 255)
        Me.Grid.Name = "DGV"
        Me.Grid.ReadOnly = True
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(520, 147)
        Me.Grid.TabIndex = 49
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.HeaderText = "Descrizione"
        Me.DescriptionColumn.Name = "Descrizione"
        Me.DescriptionColumn.ReadOnly = True
        Me.DescriptionColumn.Width = 150
        '
        'NumberColumn
        '
        Me.NumberColumn.HeaderText = "Numero"
        Me.NumberColumn.Name = "Numero"
        Me.NumberColumn.ReadOnly = True
        Me.NumberColumn.Width = 130
        '
        'TypeColumn
        '
        Me.TypeColumn.HeaderText = "Tipo"
        Me.TypeColumn.Name = "Tipo"
        Me.TypeColumn.ReadOnly = True
        '
        'CostColumn
        '
        Me.CostColumn.HeaderText = "Costo"
        Me.CostColumn.Name = "Costo"
        Me.CostColumn.ReadOnly = True
        Me.CostColumn.Width = 60
        '
        'SrColumn
        '
        Me.SrColumn.HeaderText = "Scatto"
        Me.SrColumn.Name = "SR"
        Me.SrColumn.ReadOnly = True
        Me.SrColumn.Width = 60
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(365, 232)
        Me.TypeLabel.Name = "Label25"
        Me.TypeLabel.Size = New System.Drawing.Size(31, 13)
        Me.TypeLabel.TabIndex = 50
        Me.TypeLabel.Text = "Tipo:"
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.FormattingEnabled = True
        Me.TypeCombo.Location = New System.Drawing.Point(402, 229)
        Me.TypeCombo.Name = "cmbType"
        Me.TypeCombo.Size = New System.Drawing.Size(135, 21)
        Me.TypeCombo.TabIndex = 51
        '
        'ConfCosts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(660, 465)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.DescriptionEdit)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.RemoveButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.CostCurrencyLabel)
        Me.Controls.Add(Me.SrEdit)
        Me.Controls.Add(Me.SrLabel)
        Me.Controls.Add(Me.CostUnitLabel)
        Me.Controls.Add(Me.CostEdit)
        Me.Controls.Add(Me.CostLabel)
        Me.Controls.Add(Me.NumberEdit)
        Me.Controls.Add(Me.NumberLabel)
        Me.Controls.Add(Me.Plan1CurrencyLabel)
        Me.Controls.Add(Me.Plan2CurrencyLabel)
        Me.Controls.Add(Me.Plan3CurrencyLabel)
        Me.Controls.Add(Me.Plan0CurrencyLabel)
        Me.Controls.Add(Me.Plan3SrEdit)
        Me.Controls.Add(Me.Plan2SrEdit)
        Me.Controls.Add(Me.Plan1SrEdit)
        Me.Controls.Add(Me.Plan0SrEdit)
        Me.Controls.Add(Me.MobilePulseLabel)
        Me.Controls.Add(Me.InternationalPulseLabel)
        Me.Controls.Add(Me.ExtraUrbanPulseLabel)
        Me.Controls.Add(Me.UrbanPulseLabel)
        Me.Controls.Add(Me.MobileUnitLabel)
        Me.Controls.Add(Me.InternationalUnitLabel)
        Me.Controls.Add(Me.ExtraUrbanUnitLabel)
        Me.Controls.Add(Me.UrbanUnitLabel)
        Me.Controls.Add(Me.Plan3CostEdit)
        Me.Controls.Add(Me.Plan2CostEdit)
        Me.Controls.Add(Me.Plan1CostEdit)
        Me.Controls.Add(Me.Plan0CostEdit)
        Me.Controls.Add(Me.MobileCostLabel)
        Me.Controls.Add(Me.InternationalCostLabel)
        Me.Controls.Add(Me.ExtraUrbanCostLabel)
        Me.Controls.Add(Me.UrbanCostLabel)
        Me.Controls.Add(Me.CustomRatesLabel)
        Me.Controls.Add(Me.StandardRatesLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfCosts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMDRApp - Configurazione costi"
        CType(Me.Plan1CostEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plan2CostEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plan3CostEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plan0SrEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plan1SrEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plan2SrEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plan3SrEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SrEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plan0CostEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DescriptionEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents StandardRatesLabel As System.Windows.Forms.Label
    Friend WithEvents CustomRatesLabel As System.Windows.Forms.Label
    Friend WithEvents UrbanCostLabel As System.Windows.Forms.Label
    Friend WithEvents ExtraUrbanCostLabel As System.Windows.Forms.Label
    Friend WithEvents InternationalCostLabel As System.Windows.Forms.Label
    Friend WithEvents MobileCostLabel As System.Windows.Forms.Label
    Friend WithEvents Plan1CostEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Plan2CostEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Plan3CostEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents UrbanUnitLabel As System.Windows.Forms.Label
    Friend WithEvents ExtraUrbanUnitLabel As System.Windows.Forms.Label
    Friend WithEvents InternationalUnitLabel As System.Windows.Forms.Label
    Friend WithEvents MobileUnitLabel As System.Windows.Forms.Label
    Friend WithEvents UrbanPulseLabel As System.Windows.Forms.Label
    Friend WithEvents ExtraUrbanPulseLabel As System.Windows.Forms.Label
    Friend WithEvents InternationalPulseLabel As System.Windows.Forms.Label
    Friend WithEvents MobilePulseLabel As System.Windows.Forms.Label
    Friend WithEvents Plan0SrEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Plan1SrEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Plan2SrEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Plan3SrEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Plan0CurrencyLabel As System.Windows.Forms.Label
    Friend WithEvents Plan3CurrencyLabel As System.Windows.Forms.Label
    Friend WithEvents Plan2CurrencyLabel As System.Windows.Forms.Label
    Friend WithEvents Plan1CurrencyLabel As System.Windows.Forms.Label
    Friend WithEvents NumberLabel As System.Windows.Forms.Label
    Friend WithEvents NumberEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CostLabel As System.Windows.Forms.Label
    Friend WithEvents CostUnitLabel As System.Windows.Forms.Label
    Friend WithEvents CostEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CostCurrencyLabel As System.Windows.Forms.Label
    Friend WithEvents SrEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SrLabel As System.Windows.Forms.Label
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents Plan0CostEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DescriptionEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CostColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SrColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
