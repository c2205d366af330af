Partial Public Class ModHotelForm
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ModHotelForm))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition3 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.colStato1 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.ImgStatoRepositoryItemImageComboBox = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.StatoImageCollection24 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.layoutViewField_colStato1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.StatoImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImgStatoImageComboBox = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.ImgSvegliaImageComboBox = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.SvegliaImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImgRecordCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.ArchiviaSvegliaButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.DatabaseDataSet = New SMDRApp.databaseDataSet()
        Me.RuntimeDataSet = New SMDRApp.runtimeDataSet()
        Me.CheckOutsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CheckOutsGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridViewChekOuts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colBtnStampa = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StampaCheckOutButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colBtnArchivia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ArchiviaCheckOutButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRoom = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCheckIn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCheckOut = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RoomsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RoomsGridControl = New DevExpress.XtraGrid.GridControl()
        Me.RoomsContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImpostaCameraProntaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LayoutViewRooms = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.colCamera = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colCamera = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colStato = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colStato = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colStatoSveglia = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colStatoSveglia = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colOra = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colOra = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colIDSveglia = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colIDSveglia = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colImg = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.btnArchiviaSveglia = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.btnArchiviaSvegliaCamera = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.layoutViewField_LayoutViewColumn1_1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colCheckIn1 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colCheckIn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnEsci = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnEditData = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnStoricoCheckOut = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnMaintenance = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.AlertsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AlertsGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAlerts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colID1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDateTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRefID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colArchiviaAlerts = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ArchiviaAlertsButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colGravity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GravityImageComboBox = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.AlertsImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.waitGifRooms = New System.Windows.Forms.PictureBox()
        Me.waitGifCheckOuts = New System.Windows.Forms.PictureBox()
        Me.waitGifAlerts = New System.Windows.Forms.PictureBox()
        Me.HotelDataTableAdapter1 = New SMDRApp.databaseDataSetTableAdapters.HotelDataTableAdapter()
        Me.RoomsLightGridControl = New DevExpress.XtraGrid.GridControl()
        Me.LayoutViewRoomsLight = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.colCamera1 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colCamera1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.layoutViewTemplateCard = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        CType(Me.ImgStatoRepositoryItemImageComboBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatoImageCollection24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colStato1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatoImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgStatoImageComboBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgSvegliaImageComboBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SvegliaImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgRecordCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArchiviaSvegliaButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RuntimeDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckOutsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckOutsGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewChekOuts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StampaCheckOutButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArchiviaCheckOutButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoomsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoomsGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoomsContextMenu.SuspendLayout()
        CType(Me.LayoutViewRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colCamera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colStato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colStatoSveglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colOra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colIDSveglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnArchiviaSvegliaCamera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colCheckIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlertsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlertsGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArchiviaAlertsButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GravityImageComboBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlertsImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.waitGifRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.waitGifCheckOuts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.waitGifAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoomsLightGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewRoomsLight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colCamera1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewTemplateCard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colStato1
        '
        Me.colStato1.ColumnEdit = Me.ImgStatoRepositoryItemImageComboBox
        Me.colStato1.FieldName = "Stato"
        Me.colStato1.LayoutViewField = Me.layoutViewField_colStato1
        Me.colStato1.Name = "colStato1"
        Me.colStato1.OptionsColumn.AllowEdit = False
        Me.colStato1.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStato1.OptionsColumn.AllowIncrementalSearch = False
        Me.colStato1.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStato1.OptionsColumn.AllowMove = False
        Me.colStato1.OptionsColumn.AllowShowHide = False
        Me.colStato1.OptionsColumn.AllowSize = False
        Me.colStato1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStato1.OptionsColumn.FixedWidth = True
        Me.colStato1.OptionsColumn.Printable = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStato1.OptionsColumn.ReadOnly = True
        Me.colStato1.OptionsColumn.ShowCaption = False
        Me.colStato1.OptionsColumn.ShowInCustomizationForm = False
        Me.colStato1.OptionsColumn.ShowInExpressionEditor = False
        Me.colStato1.OptionsColumn.TabStop = False
        Me.colStato1.OptionsFilter.AllowAutoFilter = False
        Me.colStato1.OptionsFilter.AllowFilter = False
        '
        'ImgStatoRepositoryItemImageComboBox
        '
        Me.ImgStatoRepositoryItemImageComboBox.Appearance.BackColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.Appearance.BackColor2 = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.Appearance.BorderColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.Appearance.Options.UseBackColor = True
        Me.ImgStatoRepositoryItemImageComboBox.Appearance.Options.UseBorderColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDisabled.BackColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDisabled.BackColor2 = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDisabled.BorderColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDisabled.Options.UseBackColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDisabled.Options.UseBorderColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDropDown.BackColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDropDown.BackColor2 = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDropDown.BorderColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDropDown.Options.UseBackColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceDropDown.Options.UseBorderColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceFocused.BackColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceFocused.BackColor2 = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceFocused.BorderColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceFocused.Options.UseBackColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceFocused.Options.UseBorderColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceReadOnly.BackColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceReadOnly.BackColor2 = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceReadOnly.BorderColor = System.Drawing.Color.White
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceReadOnly.Options.UseBackColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AppearanceReadOnly.Options.UseBorderColor = True
        Me.ImgStatoRepositoryItemImageComboBox.AutoHeight = False
        Me.ImgStatoRepositoryItemImageComboBox.ButtonsStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ImgStatoRepositoryItemImageComboBox.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ImgStatoRepositoryItemImageComboBox.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Camera Occupata", CType(0S, Short), 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Camera Libera", CType(1S, Short), 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Camera Libera - Non Pronta", CType(2S, Short), 2)})
        Me.ImgStatoRepositoryItemImageComboBox.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ImgStatoRepositoryItemImageComboBox.Name = "RepositoryItemImageComboBox1"
        Me.ImgStatoRepositoryItemImageComboBox.SmallImages = Me.StatoImageCollection24
        '
        'StatoImageCollection24
        '
        Me.StatoImageCollection24.ImageSize = New System.Drawing.Size(24, 24)
        Me.StatoImageCollection24.ImageStream = CType(resources.GetObject("StatoImageCollection24.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.StatoImageCollection24.Images.SetKeyName(0, "stato_green24.png")
        Me.StatoImageCollection24.Images.SetKeyName(1, "stato_red24.png")
        Me.StatoImageCollection24.Images.SetKeyName(2, "stato_yellow24.png")
        '
        'layoutViewField_colStato1
        '
        Me.layoutViewField_colStato1.EditorPreferredWidth = 31
        Me.layoutViewField_colStato1.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.layoutViewField_colStato1.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colStato1.Name = "layoutViewField_colStato1"
        Me.layoutViewField_colStato1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_colStato1.Size = New System.Drawing.Size(31, 26)
        Me.layoutViewField_colStato1.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_colStato1.TextToControlDistance = 0
        Me.layoutViewField_colStato1.TextVisible = False
        '
        'StatoImageCollection
        '
        Me.StatoImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.StatoImageCollection.ImageStream = CType(resources.GetObject("StatoImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.StatoImageCollection.Images.SetKeyName(0, "stato_red32.png")
        Me.StatoImageCollection.Images.SetKeyName(1, "stato_green32.png")
        Me.StatoImageCollection.Images.SetKeyName(2, "stato_yellow32.png")
        '
        'ImgStatoImageComboBox
        '
        Me.ImgStatoImageComboBox.AutoHeight = False
        Me.ImgStatoImageComboBox.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.ImgStatoImageComboBox.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Camera Occupata", CType(0S, Short), 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Camera Libera", CType(1S, Short), 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Camera Libera - Non Pronta", CType(2S, Short), 2)})
        Me.ImgStatoImageComboBox.LookAndFeel.SkinName = "Office 2013"
        Me.ImgStatoImageComboBox.Name = "ImgStatoImageComboBox"
        Me.ImgStatoImageComboBox.SmallImages = Me.StatoImageCollection
        '
        'ImgSvegliaImageComboBox
        '
        Me.ImgSvegliaImageComboBox.AutoHeight = False
        Me.ImgSvegliaImageComboBox.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Sveglia in esecuzione", CType(0S, Short), 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Nessuna Risposta", CType(2S, Short), 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Sveglia Risposta", CType(1S, Short), 2)})
        Me.ImgSvegliaImageComboBox.Name = "ImgSvegliaImageComboBox"
        Me.ImgSvegliaImageComboBox.SmallImages = Me.SvegliaImageCollection
        '
        'SvegliaImageCollection
        '
        Me.SvegliaImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.SvegliaImageCollection.ImageStream = CType(resources.GetObject("SvegliaImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SvegliaImageCollection.Images.SetKeyName(0, "sveglia_0_32.png")
        Me.SvegliaImageCollection.Images.SetKeyName(1, "sveglia_2_32.png")
        Me.SvegliaImageCollection.Images.SetKeyName(2, "sveglia_1_32.png")
        '
        'ImgRecordCheckEdit
        '
        Me.ImgRecordCheckEdit.AutoHeight = False
        Me.ImgRecordCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.ImgRecordCheckEdit.Name = "ImgRecordCheckEdit"
        Me.ImgRecordCheckEdit.PictureChecked = CType(resources.GetObject("ImgRecordCheckEdit.PictureChecked"), System.Drawing.Image)
        Me.ImgRecordCheckEdit.PictureGrayed = CType(resources.GetObject("ImgRecordCheckEdit.PictureGrayed"), System.Drawing.Image)
        Me.ImgRecordCheckEdit.PictureUnchecked = CType(resources.GetObject("ImgRecordCheckEdit.PictureUnchecked"), System.Drawing.Image)
        '
        'ArchiviaSvegliaButtonEdit
        '
        Me.ArchiviaSvegliaButtonEdit.AppearanceDisabled.BackColor = System.Drawing.Color.White
        Me.ArchiviaSvegliaButtonEdit.AppearanceDisabled.BackColor2 = System.Drawing.Color.White
        Me.ArchiviaSvegliaButtonEdit.AppearanceDisabled.ForeColor = System.Drawing.Color.White
        Me.ArchiviaSvegliaButtonEdit.AppearanceDisabled.Options.UseBackColor = True
        Me.ArchiviaSvegliaButtonEdit.AppearanceDisabled.Options.UseForeColor = True
        Me.ArchiviaSvegliaButtonEdit.AppearanceFocused.BackColor = System.Drawing.Color.White
        Me.ArchiviaSvegliaButtonEdit.AppearanceFocused.BackColor2 = System.Drawing.Color.White
        Me.ArchiviaSvegliaButtonEdit.AppearanceFocused.Options.UseBackColor = True
        Me.ArchiviaSvegliaButtonEdit.AutoHeight = False
        Me.ArchiviaSvegliaButtonEdit.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ArchiviaSvegliaButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("ArchiviaSvegliaButtonEdit.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, True)})
        Me.ArchiviaSvegliaButtonEdit.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ArchiviaSvegliaButtonEdit.Name = "ArchiviaSvegliaButtonEdit"
        Me.ArchiviaSvegliaButtonEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'DatabaseDataSet
        '
        Me.DatabaseDataSet.DataSetName = "databaseDataSet"
        Me.DatabaseDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'RuntimeDataSet
        '
        Me.RuntimeDataSet.DataSetName = "runtimeDataSet"
        Me.RuntimeDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CheckOutsBindingSource
        '
        Me.CheckOutsBindingSource.DataMember = "CheckOuts"
        Me.CheckOutsBindingSource.DataSource = Me.RuntimeDataSet
        '
        'CheckOutsGridControl
        '
        Me.CheckOutsGridControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckOutsGridControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckOutsGridControl.DataSource = Me.CheckOutsBindingSource
        Me.CheckOutsGridControl.Location = New System.Drawing.Point(569, 235)
        Me.CheckOutsGridControl.MainView = Me.GridViewChekOuts
        Me.CheckOutsGridControl.Name = "CheckOutsGridControl"
        Me.CheckOutsGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ArchiviaCheckOutButtonEdit, Me.StampaCheckOutButtonEdit})
        Me.CheckOutsGridControl.Size = New System.Drawing.Size(455, 279)
        Me.CheckOutsGridControl.TabIndex = 5
        Me.CheckOutsGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewChekOuts})
        '
        'GridViewChekOuts
        '
        Me.GridViewChekOuts.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colBtnStampa, Me.colBtnArchivia, Me.colID, Me.colRoom, Me.colCheckIn, Me.colCheckOut})
        Me.GridViewChekOuts.GridControl = Me.CheckOutsGridControl
        Me.GridViewChekOuts.Name = "GridViewChekOuts"
        Me.GridViewChekOuts.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridViewChekOuts.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridViewChekOuts.OptionsSelection.EnableAppearanceHideSelection = False
        Me.GridViewChekOuts.OptionsView.ShowGroupPanel = False
        Me.GridViewChekOuts.OptionsView.ShowIndicator = False
        '
        'colBtnStampa
        '
        Me.colBtnStampa.AppearanceCell.Options.UseTextOptions = True
        Me.colBtnStampa.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBtnStampa.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colBtnStampa.AppearanceHeader.Options.UseTextOptions = True
        Me.colBtnStampa.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBtnStampa.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colBtnStampa.Caption = "Stampa"
        Me.colBtnStampa.ColumnEdit = Me.StampaCheckOutButtonEdit
        Me.colBtnStampa.Name = "colBtnStampa"
        Me.colBtnStampa.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBtnStampa.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBtnStampa.OptionsColumn.AllowMove = False
        Me.colBtnStampa.OptionsColumn.AllowShowHide = False
        Me.colBtnStampa.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBtnStampa.OptionsFilter.AllowAutoFilter = False
        Me.colBtnStampa.OptionsFilter.AllowFilter = False
        Me.colBtnStampa.Visible = True
        Me.colBtnStampa.VisibleIndex = 4
        Me.colBtnStampa.Width = 197
        '
        'StampaCheckOutButtonEdit
        '
        Me.StampaCheckOutButtonEdit.AutoHeight = False
        Me.StampaCheckOutButtonEdit.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.StampaCheckOutButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("StampaCheckOutButtonEdit.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, "Stampa", Nothing, Nothing, True)})
        Me.StampaCheckOutButtonEdit.LookAndFeel.UseDefaultLookAndFeel = False
        Me.StampaCheckOutButtonEdit.Name = "StampaCheckOutButtonEdit"
        Me.StampaCheckOutButtonEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colBtnArchivia
        '
        Me.colBtnArchivia.AppearanceCell.Options.UseTextOptions = True
        Me.colBtnArchivia.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBtnArchivia.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colBtnArchivia.AppearanceHeader.Options.UseTextOptions = True
        Me.colBtnArchivia.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBtnArchivia.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colBtnArchivia.Caption = "Archivia"
        Me.colBtnArchivia.ColumnEdit = Me.ArchiviaCheckOutButtonEdit
        Me.colBtnArchivia.Name = "colBtnArchivia"
        Me.colBtnArchivia.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBtnArchivia.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBtnArchivia.OptionsColumn.AllowMove = False
        Me.colBtnArchivia.OptionsColumn.AllowShowHide = False
        Me.colBtnArchivia.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colBtnArchivia.OptionsFilter.AllowAutoFilter = False
        Me.colBtnArchivia.OptionsFilter.AllowFilter = False
        Me.colBtnArchivia.Visible = True
        Me.colBtnArchivia.VisibleIndex = 3
        Me.colBtnArchivia.Width = 201
        '
        'ArchiviaCheckOutButtonEdit
        '
        Me.ArchiviaCheckOutButtonEdit.AutoHeight = False
        Me.ArchiviaCheckOutButtonEdit.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ArchiviaCheckOutButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("ArchiviaCheckOutButtonEdit.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject3, "Archivia", Nothing, Nothing, True)})
        Me.ArchiviaCheckOutButtonEdit.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ArchiviaCheckOutButtonEdit.Name = "ArchiviaCheckOutButtonEdit"
        Me.ArchiviaCheckOutButtonEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colID
        '
        Me.colID.FieldName = "ID"
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.AllowEdit = False
        Me.colID.OptionsColumn.AllowFocus = False
        Me.colID.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colID.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colID.OptionsColumn.AllowMove = False
        Me.colID.OptionsColumn.AllowShowHide = False
        Me.colID.OptionsColumn.ReadOnly = True
        Me.colID.OptionsFilter.AllowAutoFilter = False
        Me.colID.OptionsFilter.AllowFilter = False
        '
        'colRoom
        '
        Me.colRoom.AppearanceCell.Options.UseTextOptions = True
        Me.colRoom.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colRoom.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colRoom.AppearanceHeader.Options.UseTextOptions = True
        Me.colRoom.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colRoom.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colRoom.Caption = "Camera"
        Me.colRoom.FieldName = "Room"
        Me.colRoom.Name = "colRoom"
        Me.colRoom.OptionsColumn.AllowEdit = False
        Me.colRoom.OptionsColumn.AllowFocus = False
        Me.colRoom.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colRoom.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colRoom.OptionsColumn.AllowMove = False
        Me.colRoom.OptionsColumn.AllowShowHide = False
        Me.colRoom.OptionsColumn.ReadOnly = True
        Me.colRoom.OptionsFilter.AllowAutoFilter = False
        Me.colRoom.OptionsFilter.AllowFilter = False
        Me.colRoom.Visible = True
        Me.colRoom.VisibleIndex = 0
        Me.colRoom.Width = 320
        '
        'colCheckIn
        '
        Me.colCheckIn.AppearanceCell.Options.UseFont = True
        Me.colCheckIn.Caption = "Check In"
        Me.colCheckIn.DisplayFormat.FormatString = "g"
        Me.colCheckIn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCheckIn.FieldName = "CheckIn"
        Me.colCheckIn.Name = "colCheckIn"
        Me.colCheckIn.OptionsColumn.AllowEdit = False
        Me.colCheckIn.OptionsColumn.AllowFocus = False
        Me.colCheckIn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckIn.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckIn.OptionsColumn.AllowMove = False
        Me.colCheckIn.OptionsColumn.AllowShowHide = False
        Me.colCheckIn.OptionsColumn.ReadOnly = True
        Me.colCheckIn.OptionsFilter.AllowAutoFilter = False
        Me.colCheckIn.OptionsFilter.AllowFilter = False
        Me.colCheckIn.Visible = True
        Me.colCheckIn.VisibleIndex = 1
        Me.colCheckIn.Width = 423
        '
        'colCheckOut
        '
        Me.colCheckOut.AppearanceCell.Options.UseFont = True
        Me.colCheckOut.Caption = "Check Out"
        Me.colCheckOut.DisplayFormat.FormatString = "g"
        Me.colCheckOut.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCheckOut.FieldName = "CheckOut"
        Me.colCheckOut.Name = "colCheckOut"
        Me.colCheckOut.OptionsColumn.AllowEdit = False
        Me.colCheckOut.OptionsColumn.AllowFocus = False
        Me.colCheckOut.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckOut.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckOut.OptionsColumn.AllowMove = False
        Me.colCheckOut.OptionsColumn.AllowShowHide = False
        Me.colCheckOut.OptionsColumn.ReadOnly = True
        Me.colCheckOut.OptionsFilter.AllowAutoFilter = False
        Me.colCheckOut.OptionsFilter.AllowFilter = False
        Me.colCheckOut.Visible = True
        Me.colCheckOut.VisibleIndex = 2
        Me.colCheckOut.Width = 461
        '
        'RoomsBindingSource
        '
        Me.RoomsBindingSource.DataMember = "Rooms"
        Me.RoomsBindingSource.DataSource = Me.RuntimeDataSet
        '
        'RoomsGridControl
        '
        Me.RoomsGridControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoomsGridControl.ContextMenuStrip = Me.RoomsContextMenu
        Me.RoomsGridControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.RoomsGridControl.DataSource = Me.RoomsBindingSource
        Me.RoomsGridControl.Location = New System.Drawing.Point(0, 235)
        Me.RoomsGridControl.MainView = Me.LayoutViewRooms
        Me.RoomsGridControl.Name = "RoomsGridControl"
        Me.RoomsGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnArchiviaSvegliaCamera})
        Me.RoomsGridControl.Size = New System.Drawing.Size(563, 505)
        Me.RoomsGridControl.TabIndex = 6
        Me.RoomsGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutViewRooms})
        '
        'RoomsContextMenu
        '
        Me.RoomsContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpostaCameraProntaToolStripMenuItem})
        Me.RoomsContextMenu.Name = "RoomsContextMenu"
        Me.RoomsContextMenu.Size = New System.Drawing.Size(200, 26)
        '
        'ImpostaCameraProntaToolStripMenuItem
        '
        Me.ImpostaCameraProntaToolStripMenuItem.Name = "ImpostaCameraProntaToolStripMenuItem"
        Me.ImpostaCameraProntaToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ImpostaCameraProntaToolStripMenuItem.Text = "Imposta Camera Pronta"
        '
        'LayoutViewRooms
        '
        Me.LayoutViewRooms.ActiveFilterEnabled = False
        Me.LayoutViewRooms.Appearance.FieldValue.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LayoutViewRooms.Appearance.FieldValue.Options.UseFont = True
        Me.LayoutViewRooms.CardHorzInterval = 1
        Me.LayoutViewRooms.CardMinSize = New System.Drawing.Size(359, 92)
        Me.LayoutViewRooms.CardVertInterval = 1
        Me.LayoutViewRooms.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.colCamera, Me.colStato, Me.colStatoSveglia, Me.colOra, Me.colIDSveglia, Me.colImg, Me.btnArchiviaSveglia, Me.colCheckIn1})
        Me.LayoutViewRooms.GridControl = Me.RoomsGridControl
        Me.LayoutViewRooms.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_colIDSveglia})
        Me.LayoutViewRooms.Name = "LayoutViewRooms"
        Me.LayoutViewRooms.OptionsCustomization.AllowFilter = False
        Me.LayoutViewRooms.OptionsFilter.AllowColumnMRUFilterList = False
        Me.LayoutViewRooms.OptionsFilter.AllowFilterEditor = False
        Me.LayoutViewRooms.OptionsFilter.AllowFilterIncrementalSearch = False
        Me.LayoutViewRooms.OptionsFilter.AllowMRUFilterList = False
        Me.LayoutViewRooms.OptionsFilter.AllowMultiSelectInCheckedFilterPopup = False
        Me.LayoutViewRooms.OptionsItemText.TextToControlDistance = 7
        Me.LayoutViewRooms.OptionsView.AllowHotTrackFields = False
        Me.LayoutViewRooms.OptionsView.ShowCardCaption = False
        Me.LayoutViewRooms.OptionsView.ShowCardExpandButton = False
        Me.LayoutViewRooms.OptionsView.ShowFieldHints = False
        Me.LayoutViewRooms.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.LayoutViewRooms.OptionsView.ShowHeaderPanel = False
        Me.LayoutViewRooms.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.MultiRow
        Me.LayoutViewRooms.TemplateCard = Me.LayoutViewCard1
        '
        'colCamera
        '
        Me.colCamera.CustomizationCaption = "Camera"
        Me.colCamera.FieldName = "Camera"
        Me.colCamera.LayoutViewField = Me.layoutViewField_colCamera
        Me.colCamera.Name = "colCamera"
        Me.colCamera.OptionsColumn.AllowEdit = False
        Me.colCamera.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCamera.OptionsColumn.AllowIncrementalSearch = False
        Me.colCamera.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCamera.OptionsColumn.AllowMove = False
        Me.colCamera.OptionsColumn.AllowShowHide = False
        Me.colCamera.OptionsColumn.AllowSize = False
        Me.colCamera.OptionsColumn.FixedWidth = True
        Me.colCamera.OptionsColumn.ShowInCustomizationForm = False
        Me.colCamera.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
        '
        'layoutViewField_colCamera
        '
        Me.layoutViewField_colCamera.EditorPreferredWidth = 89
        Me.layoutViewField_colCamera.Location = New System.Drawing.Point(115, 0)
        Me.layoutViewField_colCamera.Name = "layoutViewField_colCamera"
        Me.layoutViewField_colCamera.Size = New System.Drawing.Size(93, 44)
        Me.layoutViewField_colCamera.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.layoutViewField_colCamera.TextSize = New System.Drawing.Size(89, 13)
        '
        'colStato
        '
        Me.colStato.Caption = "Stato Camera"
        Me.colStato.ColumnEdit = Me.ImgStatoImageComboBox
        Me.colStato.CustomizationCaption = "Stato Camera"
        Me.colStato.FieldName = "Stato"
        Me.colStato.LayoutViewField = Me.layoutViewField_colStato
        Me.colStato.Name = "colStato"
        Me.colStato.OptionsColumn.AllowEdit = False
        Me.colStato.OptionsColumn.AllowFocus = False
        Me.colStato.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStato.OptionsColumn.AllowIncrementalSearch = False
        Me.colStato.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStato.OptionsColumn.AllowMove = False
        Me.colStato.OptionsColumn.AllowShowHide = False
        Me.colStato.OptionsColumn.AllowSize = False
        Me.colStato.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStato.OptionsColumn.FixedWidth = True
        Me.colStato.OptionsColumn.ShowInCustomizationForm = False
        '
        'layoutViewField_colStato
        '
        Me.layoutViewField_colStato.EditorPreferredWidth = 35
        Me.layoutViewField_colStato.Location = New System.Drawing.Point(74, 0)
        Me.layoutViewField_colStato.Name = "layoutViewField_colStato"
        Me.layoutViewField_colStato.Size = New System.Drawing.Size(41, 44)
        Me.layoutViewField_colStato.Spacing = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_colStato.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.layoutViewField_colStato.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_colStato.TextToControlDistance = 0
        Me.layoutViewField_colStato.TextVisible = False
        '
        'colStatoSveglia
        '
        Me.colStatoSveglia.ColumnEdit = Me.ImgSvegliaImageComboBox
        Me.colStatoSveglia.CustomizationCaption = "Stato Sveglia"
        Me.colStatoSveglia.FieldName = "Stato Sveglia"
        Me.colStatoSveglia.LayoutViewField = Me.layoutViewField_colStatoSveglia
        Me.colStatoSveglia.Name = "colStatoSveglia"
        Me.colStatoSveglia.OptionsColumn.AllowEdit = False
        Me.colStatoSveglia.OptionsColumn.AllowFocus = False
        Me.colStatoSveglia.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStatoSveglia.OptionsColumn.AllowIncrementalSearch = False
        Me.colStatoSveglia.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStatoSveglia.OptionsColumn.AllowMove = False
        Me.colStatoSveglia.OptionsColumn.AllowShowHide = False
        Me.colStatoSveglia.OptionsColumn.AllowSize = False
        Me.colStatoSveglia.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStatoSveglia.OptionsColumn.FixedWidth = True
        Me.colStatoSveglia.OptionsColumn.ShowInCustomizationForm = False
        '
        'layoutViewField_colStatoSveglia
        '
        Me.layoutViewField_colStatoSveglia.EditorPreferredWidth = 35
        Me.layoutViewField_colStatoSveglia.Location = New System.Drawing.Point(74, 44)
        Me.layoutViewField_colStatoSveglia.Name = "layoutViewField_colStatoSveglia"
        Me.layoutViewField_colStatoSveglia.Size = New System.Drawing.Size(41, 44)
        Me.layoutViewField_colStatoSveglia.Spacing = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_colStatoSveglia.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.layoutViewField_colStatoSveglia.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_colStatoSveglia.TextToControlDistance = 0
        Me.layoutViewField_colStatoSveglia.TextVisible = False
        '
        'colOra
        '
        Me.colOra.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.colOra.AppearanceCell.Options.UseFont = True
        Me.colOra.Caption = "Ora ultima sveglia"
        Me.colOra.CustomizationCaption = "Ora ultima sveglia"
        Me.colOra.DisplayFormat.FormatString = "g"
        Me.colOra.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colOra.FieldName = "Ora"
        Me.colOra.LayoutViewField = Me.layoutViewField_colOra
        Me.colOra.Name = "colOra"
        Me.colOra.OptionsColumn.AllowEdit = False
        Me.colOra.OptionsColumn.AllowFocus = False
        Me.colOra.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colOra.OptionsColumn.AllowIncrementalSearch = False
        Me.colOra.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colOra.OptionsColumn.AllowMove = False
        Me.colOra.OptionsColumn.AllowShowHide = False
        Me.colOra.OptionsColumn.AllowSize = False
        Me.colOra.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colOra.OptionsColumn.FixedWidth = True
        Me.colOra.OptionsColumn.ShowInCustomizationForm = False
        '
        'layoutViewField_colOra
        '
        Me.layoutViewField_colOra.EditorPreferredWidth = 178
        Me.layoutViewField_colOra.Location = New System.Drawing.Point(115, 44)
        Me.layoutViewField_colOra.Name = "layoutViewField_colOra"
        Me.layoutViewField_colOra.Size = New System.Drawing.Size(182, 44)
        Me.layoutViewField_colOra.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.layoutViewField_colOra.TextSize = New System.Drawing.Size(89, 13)
        '
        'colIDSveglia
        '
        Me.colIDSveglia.FieldName = "ID Sveglia"
        Me.colIDSveglia.LayoutViewField = Me.layoutViewField_colIDSveglia
        Me.colIDSveglia.Name = "colIDSveglia"
        Me.colIDSveglia.OptionsColumn.AllowEdit = False
        Me.colIDSveglia.OptionsColumn.AllowFocus = False
        Me.colIDSveglia.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIDSveglia.OptionsColumn.AllowIncrementalSearch = False
        Me.colIDSveglia.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIDSveglia.OptionsColumn.AllowMove = False
        Me.colIDSveglia.OptionsColumn.AllowShowHide = False
        Me.colIDSveglia.OptionsColumn.AllowSize = False
        Me.colIDSveglia.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIDSveglia.OptionsColumn.FixedWidth = True
        Me.colIDSveglia.OptionsColumn.ShowInCustomizationForm = False
        '
        'layoutViewField_colIDSveglia
        '
        Me.layoutViewField_colIDSveglia.EditorPreferredWidth = 263
        Me.layoutViewField_colIDSveglia.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colIDSveglia.Name = "layoutViewField_colIDSveglia"
        Me.layoutViewField_colIDSveglia.Size = New System.Drawing.Size(359, 26)
        Me.layoutViewField_colIDSveglia.Spacing = New DevExpress.XtraLayout.Utils.Padding(1, 1, 1, 1)
        Me.layoutViewField_colIDSveglia.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.layoutViewField_colIDSveglia.TextSize = New System.Drawing.Size(89, 20)
        Me.layoutViewField_colIDSveglia.TextToControlDistance = 7
        '
        'colImg
        '
        Me.colImg.ColumnEdit = Me.ImgRecordCheckEdit
        Me.colImg.CustomizationCaption = "Img Record"
        Me.colImg.FieldName = "ImgRecord"
        Me.colImg.Image = CType(resources.GetObject("colImg.Image"), System.Drawing.Image)
        Me.colImg.LayoutViewField = Me.layoutViewField_LayoutViewColumn1
        Me.colImg.Name = "colImg"
        Me.colImg.OptionsColumn.AllowEdit = False
        Me.colImg.OptionsColumn.AllowFocus = False
        Me.colImg.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colImg.OptionsColumn.AllowIncrementalSearch = False
        Me.colImg.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colImg.OptionsColumn.AllowMove = False
        Me.colImg.OptionsColumn.AllowShowHide = False
        Me.colImg.OptionsColumn.AllowSize = False
        Me.colImg.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colImg.OptionsColumn.FixedWidth = True
        Me.colImg.OptionsColumn.ShowInCustomizationForm = False
        Me.colImg.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowOnlyInEditor
        '
        'layoutViewField_LayoutViewColumn1
        '
        Me.layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 70
        Me.layoutViewField_LayoutViewColumn1.Image = CType(resources.GetObject("layoutViewField_LayoutViewColumn1.Image"), System.Drawing.Image)
        Me.layoutViewField_LayoutViewColumn1.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.layoutViewField_LayoutViewColumn1.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        Me.layoutViewField_LayoutViewColumn1.Size = New System.Drawing.Size(74, 88)
        Me.layoutViewField_LayoutViewColumn1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.layoutViewField_LayoutViewColumn1.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.layoutViewField_LayoutViewColumn1.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1.TextToControlDistance = 0
        Me.layoutViewField_LayoutViewColumn1.TextVisible = False
        '
        'btnArchiviaSveglia
        '
        Me.btnArchiviaSveglia.Caption = " "
        Me.btnArchiviaSveglia.ColumnEdit = Me.btnArchiviaSvegliaCamera
        Me.btnArchiviaSveglia.CustomizationCaption = " "
        Me.btnArchiviaSveglia.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_1
        Me.btnArchiviaSveglia.Name = "btnArchiviaSveglia"
        Me.btnArchiviaSveglia.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnArchiviaSveglia.OptionsColumn.AllowIncrementalSearch = False
        Me.btnArchiviaSveglia.OptionsColumn.AllowMove = False
        Me.btnArchiviaSveglia.OptionsColumn.AllowShowHide = False
        Me.btnArchiviaSveglia.OptionsColumn.AllowSize = False
        Me.btnArchiviaSveglia.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnArchiviaSveglia.OptionsColumn.FixedWidth = True
        Me.btnArchiviaSveglia.OptionsColumn.Printable = DevExpress.Utils.DefaultBoolean.[False]
        Me.btnArchiviaSveglia.OptionsColumn.ShowCaption = False
        Me.btnArchiviaSveglia.OptionsColumn.ShowInCustomizationForm = False
        '
        'btnArchiviaSvegliaCamera
        '
        Me.btnArchiviaSvegliaCamera.AppearanceFocused.BackColor = System.Drawing.Color.White
        Me.btnArchiviaSvegliaCamera.AppearanceFocused.Options.UseBackColor = True
        Me.btnArchiviaSvegliaCamera.AutoHeight = False
        Me.btnArchiviaSvegliaCamera.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("btnArchiviaSvegliaCamera.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject4, "", Nothing, Nothing, True)})
        Me.btnArchiviaSvegliaCamera.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnArchiviaSvegliaCamera.Name = "btnArchiviaSvegliaCamera"
        Me.btnArchiviaSvegliaCamera.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'layoutViewField_LayoutViewColumn1_1
        '
        Me.layoutViewField_LayoutViewColumn1_1.EditorPreferredWidth = 54
        Me.layoutViewField_LayoutViewColumn1_1.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.layoutViewField_LayoutViewColumn1_1.Location = New System.Drawing.Point(297, 44)
        Me.layoutViewField_LayoutViewColumn1_1.Name = "layoutViewField_LayoutViewColumn1_1"
        Me.layoutViewField_LayoutViewColumn1_1.Size = New System.Drawing.Size(58, 44)
        Me.layoutViewField_LayoutViewColumn1_1.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.layoutViewField_LayoutViewColumn1_1.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1_1.TextToControlDistance = 0
        Me.layoutViewField_LayoutViewColumn1_1.TextVisible = False
        '
        'colCheckIn1
        '
        Me.colCheckIn1.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.colCheckIn1.AppearanceCell.Options.UseFont = True
        Me.colCheckIn1.CustomizationCaption = "Check In"
        Me.colCheckIn1.DisplayFormat.FormatString = "g"
        Me.colCheckIn1.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCheckIn1.FieldName = "CheckIn"
        Me.colCheckIn1.LayoutViewField = Me.layoutViewField_colCheckIn1
        Me.colCheckIn1.Name = "colCheckIn1"
        Me.colCheckIn1.OptionsColumn.AllowEdit = False
        Me.colCheckIn1.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckIn1.OptionsColumn.AllowIncrementalSearch = False
        Me.colCheckIn1.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckIn1.OptionsColumn.AllowMove = False
        Me.colCheckIn1.OptionsColumn.AllowShowHide = False
        Me.colCheckIn1.OptionsColumn.AllowSize = False
        Me.colCheckIn1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckIn1.OptionsColumn.ShowInCustomizationForm = False
        '
        'layoutViewField_colCheckIn1
        '
        Me.layoutViewField_colCheckIn1.EditorPreferredWidth = 143
        Me.layoutViewField_colCheckIn1.Location = New System.Drawing.Point(208, 0)
        Me.layoutViewField_colCheckIn1.Name = "layoutViewField_colCheckIn1"
        Me.layoutViewField_colCheckIn1.Size = New System.Drawing.Size(147, 44)
        Me.layoutViewField_colCheckIn1.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.layoutViewField_colCheckIn1.TextSize = New System.Drawing.Size(89, 13)
        Me.layoutViewField_colCheckIn1.TextToControlDistance = 7
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CaptionImageIndex = 0
        Me.LayoutViewCard1.CustomizationFormText = "TemplateCard"
        Me.LayoutViewCard1.ExpandButtonLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_colOra, Me.layoutViewField_colCamera, Me.layoutViewField_LayoutViewColumn1, Me.layoutViewField_colStato, Me.layoutViewField_colStatoSveglia, Me.layoutViewField_LayoutViewColumn1_1, Me.layoutViewField_colCheckIn1})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 7
        Me.LayoutViewCard1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 743)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusStrip1.TabIndex = 16
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(121, 17)
        Me.StatusLabel.Text = "ToolStripStatusLabel1"
        '
        'StatusImageList
        '
        Me.StatusImageList.ImageStream = CType(resources.GetObject("StatusImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.StatusImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.StatusImageList.Images.SetKeyName(0, "status-offline.png")
        Me.StatusImageList.Images.SetKeyName(1, "status-ok.png")
        Me.StatusImageList.Images.SetKeyName(2, "status-error.png")
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup4, Me.RibbonPageGroup2, Me.RibbonPageGroup1, Me.RibbonPageGroup3})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "MODULO HOTEL"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.AllowTextClipping = False
        Me.RibbonPageGroup4.ItemLinks.Add(Me.btnEsci)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.ShowCaptionButton = False
        '
        'btnEsci
        '
        Me.btnEsci.Caption = "Esci"
        Me.btnEsci.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnEsci.Glyph = Global.SMDRApp.My.Resources.Resources.esci
        Me.btnEsci.Id = 5
        Me.btnEsci.LargeWidth = 90
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.AllowTextClipping = False
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnEditData)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.ShowCaptionButton = False
        '
        'btnEditData
        '
        Me.btnEditData.Caption = "Modifica Dati Anagrafici"
        Me.btnEditData.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnEditData.Glyph = CType(resources.GetObject("btnEditData.Glyph"), System.Drawing.Image)
        Me.btnEditData.Id = 2
        Me.btnEditData.LargeWidth = 90
        Me.btnEditData.Name = "btnEditData"
        Me.btnEditData.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.AllowTextClipping = False
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnStoricoCheckOut)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.ShowCaptionButton = False
        '
        'btnStoricoCheckOut
        '
        Me.btnStoricoCheckOut.Caption = "Storico Check Out"
        Me.btnStoricoCheckOut.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnStoricoCheckOut.Glyph = Global.SMDRApp.My.Resources.Resources.archivio
        Me.btnStoricoCheckOut.Id = 3
        Me.btnStoricoCheckOut.LargeWidth = 90
        Me.btnStoricoCheckOut.Name = "btnStoricoCheckOut"
        Me.btnStoricoCheckOut.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.AllowTextClipping = False
        Me.RibbonPageGroup3.ItemLinks.Add(Me.btnMaintenance)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.ShowCaptionButton = False
        '
        'btnMaintenance
        '
        Me.btnMaintenance.Caption = "Manutenzione Dati"
        Me.btnMaintenance.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnMaintenance.Glyph = Global.SMDRApp.My.Resources.Resources.manutenzioni
        Me.btnMaintenance.Id = 4
        Me.btnMaintenance.LargeWidth = 90
        Me.btnMaintenance.Name = "btnMaintenance"
        Me.btnMaintenance.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.btnEditData, Me.btnStoricoCheckOut, Me.btnMaintenance, Me.btnEsci})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 6
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1024, 115)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'AlertsBindingSource
        '
        Me.AlertsBindingSource.DataMember = "Alerts"
        Me.AlertsBindingSource.DataSource = Me.RuntimeDataSet
        '
        'AlertsGridControl
        '
        Me.AlertsGridControl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlertsGridControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.AlertsGridControl.DataSource = Me.AlertsBindingSource
        Me.AlertsGridControl.Location = New System.Drawing.Point(569, 538)
        Me.AlertsGridControl.MainView = Me.GridViewAlerts
        Me.AlertsGridControl.MenuManager = Me.RibbonControl1
        Me.AlertsGridControl.Name = "AlertsGridControl"
        Me.AlertsGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ArchiviaAlertsButtonEdit, Me.GravityImageComboBox})
        Me.AlertsGridControl.Size = New System.Drawing.Size(455, 202)
        Me.AlertsGridControl.TabIndex = 16
        Me.AlertsGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAlerts})
        '
        'GridViewAlerts
        '
        Me.GridViewAlerts.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colID1, Me.colDateTime, Me.colExt, Me.colMessage, Me.colType, Me.colRefID, Me.colArchiviaAlerts, Me.colGravity})
        Me.GridViewAlerts.GridControl = Me.AlertsGridControl
        Me.GridViewAlerts.Name = "GridViewAlerts"
        Me.GridViewAlerts.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridViewAlerts.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridViewAlerts.OptionsSelection.EnableAppearanceHideSelection = False
        Me.GridViewAlerts.OptionsView.ShowGroupPanel = False
        Me.GridViewAlerts.OptionsView.ShowIndicator = False
        Me.GridViewAlerts.RowHeight = 40
        '
        'colID1
        '
        Me.colID1.FieldName = "ID"
        Me.colID1.Name = "colID1"
        Me.colID1.OptionsColumn.AllowEdit = False
        Me.colID1.OptionsColumn.AllowFocus = False
        Me.colID1.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colID1.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colID1.OptionsColumn.AllowMove = False
        Me.colID1.OptionsColumn.AllowShowHide = False
        Me.colID1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colID1.OptionsColumn.ReadOnly = True
        Me.colID1.OptionsColumn.ShowInCustomizationForm = False
        Me.colID1.OptionsFilter.AllowAutoFilter = False
        Me.colID1.OptionsFilter.AllowFilter = False
        '
        'colDateTime
        '
        Me.colDateTime.Caption = "Data / Ora"
        Me.colDateTime.DisplayFormat.FormatString = "g"
        Me.colDateTime.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colDateTime.FieldName = "DateTime"
        Me.colDateTime.Name = "colDateTime"
        Me.colDateTime.OptionsColumn.AllowEdit = False
        Me.colDateTime.OptionsColumn.AllowFocus = False
        Me.colDateTime.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colDateTime.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colDateTime.OptionsColumn.AllowMove = False
        Me.colDateTime.OptionsColumn.AllowShowHide = False
        Me.colDateTime.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colDateTime.OptionsColumn.ReadOnly = True
        Me.colDateTime.OptionsColumn.ShowInCustomizationForm = False
        Me.colDateTime.OptionsFilter.AllowAutoFilter = False
        Me.colDateTime.OptionsFilter.AllowFilter = False
        Me.colDateTime.Visible = True
        Me.colDateTime.VisibleIndex = 1
        Me.colDateTime.Width = 104
        '
        'colExt
        '
        Me.colExt.AppearanceCell.Options.UseTextOptions = True
        Me.colExt.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colExt.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colExt.AppearanceHeader.Options.UseTextOptions = True
        Me.colExt.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colExt.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colExt.Caption = "Camera"
        Me.colExt.FieldName = "Ext"
        Me.colExt.Name = "colExt"
        Me.colExt.OptionsColumn.AllowEdit = False
        Me.colExt.OptionsColumn.AllowFocus = False
        Me.colExt.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExt.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colExt.OptionsColumn.AllowMove = False
        Me.colExt.OptionsColumn.AllowShowHide = False
        Me.colExt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colExt.OptionsColumn.ReadOnly = True
        Me.colExt.OptionsColumn.ShowInCustomizationForm = False
        Me.colExt.OptionsFilter.AllowAutoFilter = False
        Me.colExt.OptionsFilter.AllowFilter = False
        Me.colExt.Visible = True
        Me.colExt.VisibleIndex = 2
        Me.colExt.Width = 62
        '
        'colMessage
        '
        Me.colMessage.Caption = "Messaggio"
        Me.colMessage.FieldName = "Message"
        Me.colMessage.Name = "colMessage"
        Me.colMessage.OptionsColumn.AllowEdit = False
        Me.colMessage.OptionsColumn.AllowFocus = False
        Me.colMessage.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMessage.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMessage.OptionsColumn.AllowMove = False
        Me.colMessage.OptionsColumn.AllowShowHide = False
        Me.colMessage.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colMessage.OptionsColumn.ReadOnly = True
        Me.colMessage.OptionsColumn.ShowInCustomizationForm = False
        Me.colMessage.OptionsFilter.AllowAutoFilter = False
        Me.colMessage.OptionsFilter.AllowFilter = False
        Me.colMessage.Visible = True
        Me.colMessage.VisibleIndex = 3
        Me.colMessage.Width = 175
        '
        'colType
        '
        Me.colType.AppearanceCell.Options.UseTextOptions = True
        Me.colType.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colType.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colType.AppearanceHeader.Options.UseTextOptions = True
        Me.colType.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colType.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colType.FieldName = "Type"
        Me.colType.Name = "colType"
        Me.colType.OptionsColumn.AllowEdit = False
        Me.colType.OptionsColumn.AllowFocus = False
        Me.colType.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colType.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colType.OptionsColumn.AllowMove = False
        Me.colType.OptionsColumn.AllowShowHide = False
        Me.colType.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colType.OptionsColumn.ReadOnly = True
        Me.colType.OptionsColumn.ShowInCustomizationForm = False
        Me.colType.OptionsFilter.AllowAutoFilter = False
        Me.colType.OptionsFilter.AllowFilter = False
        '
        'colRefID
        '
        Me.colRefID.FieldName = "RefID"
        Me.colRefID.Name = "colRefID"
        Me.colRefID.OptionsColumn.AllowEdit = False
        Me.colRefID.OptionsColumn.AllowFocus = False
        Me.colRefID.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colRefID.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colRefID.OptionsColumn.AllowMove = False
        Me.colRefID.OptionsColumn.AllowShowHide = False
        Me.colRefID.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colRefID.OptionsColumn.ReadOnly = True
        Me.colRefID.OptionsColumn.ShowInCustomizationForm = False
        Me.colRefID.OptionsFilter.AllowAutoFilter = False
        Me.colRefID.OptionsFilter.AllowFilter = False
        '
        'colArchiviaAlerts
        '
        Me.colArchiviaAlerts.AppearanceCell.Options.UseTextOptions = True
        Me.colArchiviaAlerts.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colArchiviaAlerts.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colArchiviaAlerts.AppearanceHeader.Options.UseTextOptions = True
        Me.colArchiviaAlerts.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colArchiviaAlerts.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colArchiviaAlerts.Caption = "Elimina"
        Me.colArchiviaAlerts.ColumnEdit = Me.ArchiviaAlertsButtonEdit
        Me.colArchiviaAlerts.Name = "colArchiviaAlerts"
        Me.colArchiviaAlerts.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colArchiviaAlerts.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colArchiviaAlerts.OptionsColumn.AllowMove = False
        Me.colArchiviaAlerts.OptionsColumn.AllowShowHide = False
        Me.colArchiviaAlerts.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colArchiviaAlerts.OptionsFilter.AllowAutoFilter = False
        Me.colArchiviaAlerts.OptionsFilter.AllowFilter = False
        Me.colArchiviaAlerts.Visible = True
        Me.colArchiviaAlerts.VisibleIndex = 4
        Me.colArchiviaAlerts.Width = 55
        '
        'ArchiviaAlertsButtonEdit
        '
        Me.ArchiviaAlertsButtonEdit.AutoHeight = False
        Me.ArchiviaAlertsButtonEdit.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ArchiviaAlertsButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Global.SMDRApp.My.Resources.Resources.elimina_32, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, "", Nothing, Nothing, True)})
        Me.ArchiviaAlertsButtonEdit.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ArchiviaAlertsButtonEdit.Name = "ArchiviaAlertsButtonEdit"
        Me.ArchiviaAlertsButtonEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colGravity
        '
        Me.colGravity.ColumnEdit = Me.GravityImageComboBox
        Me.colGravity.FieldName = "Gravity"
        Me.colGravity.Name = "colGravity"
        Me.colGravity.OptionsColumn.AllowEdit = False
        Me.colGravity.OptionsColumn.AllowFocus = False
        Me.colGravity.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colGravity.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colGravity.OptionsColumn.AllowMove = False
        Me.colGravity.OptionsColumn.AllowShowHide = False
        Me.colGravity.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colGravity.OptionsColumn.ReadOnly = True
        Me.colGravity.OptionsColumn.ShowCaption = False
        Me.colGravity.OptionsFilter.AllowAutoFilter = False
        Me.colGravity.OptionsFilter.AllowFilter = False
        Me.colGravity.Visible = True
        Me.colGravity.VisibleIndex = 0
        Me.colGravity.Width = 57
        '
        'GravityImageComboBox
        '
        Me.GravityImageComboBox.AutoHeight = False
        Me.GravityImageComboBox.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.GravityImageComboBox.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GravityImageComboBox.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", CType(0S, Short), 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", CType(1S, Short), 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", CType(2S, Short), 2)})
        Me.GravityImageComboBox.Name = "GravityImageComboBox"
        Me.GravityImageComboBox.SmallImages = Me.AlertsImageCollection
        '
        'AlertsImageCollection
        '
        Me.AlertsImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.AlertsImageCollection.ImageStream = CType(resources.GetObject("AlertsImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.AlertsImageCollection.Images.SetKeyName(0, "alerts_info.png")
        Me.AlertsImageCollection.Images.SetKeyName(1, "alert_warning.png")
        Me.AlertsImageCollection.Images.SetKeyName(2, "alerts_error.png")
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.LabelControl1.Location = New System.Drawing.Point(3, 211)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(131, 19)
        Me.LabelControl1.TabIndex = 18
        Me.LabelControl1.Text = "Situazione Camere"
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.LabelControl2.Location = New System.Drawing.Point(900, 213)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(120, 19)
        Me.LabelControl2.TabIndex = 19
        Me.LabelControl2.Text = "Ultimi Check Out"
        '
        'LabelControl3
        '
        Me.LabelControl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.LabelControl3.Location = New System.Drawing.Point(978, 517)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(42, 19)
        Me.LabelControl3.TabIndex = 20
        Me.LabelControl3.Text = "Avvisi"
        '
        'waitGifRooms
        '
        Me.waitGifRooms.Image = CType(resources.GetObject("waitGifRooms.Image"), System.Drawing.Image)
        Me.waitGifRooms.Location = New System.Drawing.Point(143, 213)
        Me.waitGifRooms.Name = "waitGifRooms"
        Me.waitGifRooms.Size = New System.Drawing.Size(19, 17)
        Me.waitGifRooms.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.waitGifRooms.TabIndex = 22
        Me.waitGifRooms.TabStop = False
        Me.waitGifRooms.Visible = False
        '
        'waitGifCheckOuts
        '
        Me.waitGifCheckOuts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.waitGifCheckOuts.Image = CType(resources.GetObject("waitGifCheckOuts.Image"), System.Drawing.Image)
        Me.waitGifCheckOuts.Location = New System.Drawing.Point(876, 215)
        Me.waitGifCheckOuts.Name = "waitGifCheckOuts"
        Me.waitGifCheckOuts.Size = New System.Drawing.Size(19, 17)
        Me.waitGifCheckOuts.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.waitGifCheckOuts.TabIndex = 24
        Me.waitGifCheckOuts.TabStop = False
        Me.waitGifCheckOuts.Visible = False
        '
        'waitGifAlerts
        '
        Me.waitGifAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.waitGifAlerts.Image = CType(resources.GetObject("waitGifAlerts.Image"), System.Drawing.Image)
        Me.waitGifAlerts.Location = New System.Drawing.Point(952, 518)
        Me.waitGifAlerts.Name = "waitGifAlerts"
        Me.waitGifAlerts.Size = New System.Drawing.Size(19, 17)
        Me.waitGifAlerts.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.waitGifAlerts.TabIndex = 25
        Me.waitGifAlerts.TabStop = False
        Me.waitGifAlerts.Visible = False
        '
        'HotelDataTableAdapter1
        '
        Me.HotelDataTableAdapter1.ClearBeforeFill = True
        '
        'RoomsLightGridControl
        '
        Me.RoomsLightGridControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoomsLightGridControl.ContextMenuStrip = Me.RoomsContextMenu
        Me.RoomsLightGridControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.RoomsLightGridControl.DataSource = Me.RoomsBindingSource
        Me.RoomsLightGridControl.Location = New System.Drawing.Point(0, 114)
        Me.RoomsLightGridControl.MainView = Me.LayoutViewRoomsLight
        Me.RoomsLightGridControl.Name = "RoomsLightGridControl"
        Me.RoomsLightGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ImgStatoRepositoryItemImageComboBox})
        Me.RoomsLightGridControl.Size = New System.Drawing.Size(1024, 92)
        Me.RoomsLightGridControl.TabIndex = 31
        Me.RoomsLightGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutViewRoomsLight})
        '
        'LayoutViewRoomsLight
        '
        Me.LayoutViewRoomsLight.ActiveFilterEnabled = False
        Me.LayoutViewRoomsLight.Appearance.Card.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.Card.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.Card.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.Card.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.Card.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.CardCaption.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.CardCaption.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.CardCaption.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.CardCaption.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.CardCaption.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.FieldCaption.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldCaption.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldCaption.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldCaption.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.FieldCaption.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.FieldEditingValue.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldEditingValue.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldEditingValue.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldEditingValue.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.FieldEditingValue.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.FieldValue.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldValue.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldValue.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FieldValue.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.LayoutViewRoomsLight.Appearance.FieldValue.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.FieldValue.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.FieldValue.Options.UseFont = True
        Me.LayoutViewRoomsLight.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.FilterPanel.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FilterPanel.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FilterPanel.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FilterPanel.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.FilterPanel.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.FocusedCardCaption.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FocusedCardCaption.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FocusedCardCaption.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.FocusedCardCaption.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.FocusedCardCaption.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.HideSelectionCardCaption.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.HideSelectionCardCaption.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.HideSelectionCardCaption.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.HideSelectionCardCaption.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.HideSelectionCardCaption.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.SelectedCardCaption.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SelectedCardCaption.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SelectedCardCaption.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SelectedCardCaption.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.SelectedCardCaption.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.SelectionFrame.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SelectionFrame.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SelectionFrame.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SelectionFrame.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.SelectionFrame.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.SeparatorLine.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SeparatorLine.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SeparatorLine.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.SeparatorLine.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.SeparatorLine.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.ViewBackground.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.ViewBackground.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.ViewBackground.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.ViewBackground.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.ViewBackground.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.Appearance.ViewCaption.BackColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.ViewCaption.BackColor2 = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.ViewCaption.BorderColor = System.Drawing.Color.White
        Me.LayoutViewRoomsLight.Appearance.ViewCaption.Options.UseBackColor = True
        Me.LayoutViewRoomsLight.Appearance.ViewCaption.Options.UseBorderColor = True
        Me.LayoutViewRoomsLight.CardHorzInterval = 0
        Me.LayoutViewRoomsLight.CardMinSize = New System.Drawing.Size(30, 45)
        Me.LayoutViewRoomsLight.CardVertInterval = 0
        Me.LayoutViewRoomsLight.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.colStato1, Me.colCamera1})
        StyleFormatCondition1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        StyleFormatCondition1.Appearance.ForeColor = System.Drawing.Color.Black
        StyleFormatCondition1.Appearance.Options.UseFont = True
        StyleFormatCondition1.Appearance.Options.UseForeColor = True
        StyleFormatCondition1.Appearance.Options.UseImage = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.colStato1
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = CType(0S, Short)
        StyleFormatCondition2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        StyleFormatCondition2.Appearance.ForeColor = System.Drawing.Color.Black
        StyleFormatCondition2.Appearance.Options.UseFont = True
        StyleFormatCondition2.Appearance.Options.UseForeColor = True
        StyleFormatCondition2.Appearance.Options.UseImage = True
        StyleFormatCondition2.ApplyToRow = True
        StyleFormatCondition2.Column = Me.colStato1
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition2.Value1 = CType(1S, Short)
        StyleFormatCondition3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        StyleFormatCondition3.Appearance.ForeColor = System.Drawing.Color.Black
        StyleFormatCondition3.Appearance.Options.UseFont = True
        StyleFormatCondition3.Appearance.Options.UseForeColor = True
        StyleFormatCondition3.Appearance.Options.UseImage = True
        StyleFormatCondition3.ApplyToRow = True
        StyleFormatCondition3.Column = Me.colStato1
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition3.Value1 = CType(2S, Short)
        Me.LayoutViewRoomsLight.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3})
        Me.LayoutViewRoomsLight.GridControl = Me.RoomsLightGridControl
        Me.LayoutViewRoomsLight.Name = "LayoutViewRoomsLight"
        Me.LayoutViewRoomsLight.OptionsBehavior.AllowRuntimeCustomization = False
        Me.LayoutViewRoomsLight.OptionsBehavior.Editable = False
        Me.LayoutViewRoomsLight.OptionsBehavior.KeepFocusedRowOnUpdate = False
        Me.LayoutViewRoomsLight.OptionsBehavior.ReadOnly = True
        Me.LayoutViewRoomsLight.OptionsBehavior.ScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Horizontal
        Me.LayoutViewRoomsLight.OptionsCustomization.AllowFilter = False
        Me.LayoutViewRoomsLight.OptionsFilter.AllowColumnMRUFilterList = False
        Me.LayoutViewRoomsLight.OptionsFilter.AllowFilterEditor = False
        Me.LayoutViewRoomsLight.OptionsFilter.AllowFilterIncrementalSearch = False
        Me.LayoutViewRoomsLight.OptionsFilter.AllowMRUFilterList = False
        Me.LayoutViewRoomsLight.OptionsFilter.AllowMultiSelectInCheckedFilterPopup = False
        Me.LayoutViewRoomsLight.OptionsItemText.TextToControlDistance = 0
        Me.LayoutViewRoomsLight.OptionsView.AllowHotTrackFields = False
        Me.LayoutViewRoomsLight.OptionsView.ShowCardBorderIfCaptionHidden = False
        Me.LayoutViewRoomsLight.OptionsView.ShowCardCaption = False
        Me.LayoutViewRoomsLight.OptionsView.ShowCardExpandButton = False
        Me.LayoutViewRoomsLight.OptionsView.ShowCardLines = False
        Me.LayoutViewRoomsLight.OptionsView.ShowFieldHints = False
        Me.LayoutViewRoomsLight.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.LayoutViewRoomsLight.OptionsView.ShowHeaderPanel = False
        Me.LayoutViewRoomsLight.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.MultiColumn
        Me.LayoutViewRoomsLight.TemplateCard = Me.layoutViewTemplateCard
        '
        'colCamera1
        '
        Me.colCamera1.AppearanceCell.Options.UseTextOptions = True
        Me.colCamera1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCamera1.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colCamera1.Caption = "Camera"
        Me.colCamera1.FieldName = "Camera"
        Me.colCamera1.LayoutViewField = Me.layoutViewField_colCamera1
        Me.colCamera1.Name = "colCamera1"
        Me.colCamera1.OptionsColumn.AllowEdit = False
        Me.colCamera1.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCamera1.OptionsColumn.AllowIncrementalSearch = False
        Me.colCamera1.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCamera1.OptionsColumn.AllowMove = False
        Me.colCamera1.OptionsColumn.AllowShowHide = False
        Me.colCamera1.OptionsColumn.AllowSize = False
        Me.colCamera1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCamera1.OptionsColumn.FixedWidth = True
        Me.colCamera1.OptionsColumn.Printable = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCamera1.OptionsColumn.ReadOnly = True
        Me.colCamera1.OptionsColumn.ShowCaption = False
        Me.colCamera1.OptionsColumn.ShowInCustomizationForm = False
        Me.colCamera1.OptionsColumn.ShowInExpressionEditor = False
        Me.colCamera1.OptionsColumn.TabStop = False
        Me.colCamera1.OptionsFilter.AllowAutoFilter = False
        Me.colCamera1.OptionsFilter.AllowFilter = False
        Me.colCamera1.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom
        '
        'layoutViewField_colCamera1
        '
        Me.layoutViewField_colCamera1.EditorPreferredWidth = 31
        Me.layoutViewField_colCamera1.Location = New System.Drawing.Point(0, 26)
        Me.layoutViewField_colCamera1.Name = "layoutViewField_colCamera1"
        Me.layoutViewField_colCamera1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_colCamera1.Size = New System.Drawing.Size(31, 20)
        Me.layoutViewField_colCamera1.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_colCamera1.TextToControlDistance = 0
        Me.layoutViewField_colCamera1.TextVisible = False
        '
        'layoutViewTemplateCard
        '
        Me.layoutViewTemplateCard.CaptionImageIndex = 0
        Me.layoutViewTemplateCard.CustomizationFormText = "TemplateCard"
        Me.layoutViewTemplateCard.ExpandButtonLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.layoutViewTemplateCard.GroupBordersVisible = False
        Me.layoutViewTemplateCard.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_colStato1, Me.layoutViewField_colCamera1})
        Me.layoutViewTemplateCard.Name = "layoutViewTemplateCard"
        Me.layoutViewTemplateCard.OptionsItemText.TextToControlDistance = 0
        Me.layoutViewTemplateCard.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewTemplateCard.Text = "TemplateCard"
        '
        'ModHotelForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1024, 765)
        Me.Controls.Add(Me.RoomsLightGridControl)
        Me.Controls.Add(Me.waitGifAlerts)
        Me.Controls.Add(Me.waitGifCheckOuts)
        Me.Controls.Add(Me.waitGifRooms)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.AlertsGridControl)
        Me.Controls.Add(Me.RoomsGridControl)
        Me.Controls.Add(Me.CheckOutsGridControl)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(920, 500)
        Me.Name = "ModHotelForm"
        Me.Text = "SMDRApp - Modulo Hotel"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ImgStatoRepositoryItemImageComboBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatoImageCollection24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colStato1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatoImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgStatoImageComboBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgSvegliaImageComboBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SvegliaImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgRecordCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArchiviaSvegliaButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RuntimeDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckOutsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckOutsGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewChekOuts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StampaCheckOutButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArchiviaCheckOutButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoomsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoomsGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoomsContextMenu.ResumeLayout(False)
        CType(Me.LayoutViewRooms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colCamera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colStato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colStatoSveglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colOra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colIDSveglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnArchiviaSvegliaCamera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colCheckIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlertsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlertsGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArchiviaAlertsButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GravityImageComboBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlertsImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.waitGifRooms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.waitGifCheckOuts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.waitGifAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoomsLightGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewRoomsLight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colCamera1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewTemplateCard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
