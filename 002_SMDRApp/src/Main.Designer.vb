Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.DatabaseDataSet = New SMDRApp.databaseDataSet()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.butAggiornaChiamate = New DevExpress.XtraBars.BarButtonItem()
        Me.dataDa = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.DataA = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.checkEntranti = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.checkUscenti = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.checkPerse = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.checkSconosciute = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.checkUrbane = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.checkInterurbane = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit7 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.checkInternazionali = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit8 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.checkCellulari = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit9 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.checkAltre = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckEdit10 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.txtRicercaNumero = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSearchControl1 = New DevExpress.XtraEditors.Repository.RepositoryItemSearchControl()
        Me.listRicercaInterno = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckedComboBoxEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.butApplicaFiltro = New DevExpress.XtraBars.BarButtonItem()
        Me.butRimuoviFiltro = New DevExpress.XtraBars.BarButtonItem()
        Me.btnReport = New DevExpress.XtraBars.BarSubItem()
        Me.btnDettaglioChiamate = New DevExpress.XtraBars.BarButtonItem()
        Me.btnGraficoDistribuzionechiamate = New DevExpress.XtraBars.BarButtonItem()
        Me.butConfigurazione = New DevExpress.XtraBars.BarButtonItem()
        Me.BarInfo = New DevExpress.XtraBars.BarButtonItem()
        Me.butModHotel = New DevExpress.XtraBars.BarButtonItem()
        Me.butExportCsv = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup11 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage3 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup10 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage2 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup9 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemTimeEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.BackstageViewControl1 = New DevExpress.XtraBars.Ribbon.BackstageViewControl()
        Me.BackstageViewClientControl1 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.BackstageViewTabItem1 = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.CallsTableAdapter = New SMDRApp.databaseDataSetTableAdapters.CallsTableAdapter()
        Me.TableAdapterManager = New SMDRApp.databaseDataSetTableAdapters.TableAdapterManager()
        Me.Grid1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDateTime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCO = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colACCCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colType1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.Type1IconCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.colTipoChiamata = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDialNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDuration = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colType2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTR = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTrasf = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarButtonGroup2 = New DevExpress.XtraBars.BarButtonGroup()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ExtensionsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ExtensionsTableAdapter = New SMDRApp.databaseDataSetTableAdapters.ExtensionsTableAdapter()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.updateCallsIconCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit3.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSearchControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTimeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BackstageViewControl1.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Type1IconCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.ExtensionsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updateCallsIconCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BindingSource1
        '
        Me.BindingSource1.AllowNew = True
        Me.BindingSource1.DataMember = "Calls"
        Me.BindingSource1.DataSource = Me.DatabaseDataSet
        '
        'DatabaseDataSet
        '
        Me.DatabaseDataSet.DataSetName = "databaseDataSet"
        Me.DatabaseDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Office 2013"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.AllowMinimizeRibbon = False
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.butAggiornaChiamate, Me.dataDa, Me.DataA, Me.checkEntranti, Me.checkUscenti, Me.checkPerse, Me.checkSconosciute, Me.checkUrbane, Me.checkInterurbane, Me.checkInternazionali, Me.checkCellulari, Me.checkAltre, Me.txtRicercaNumero, Me.listRicercaInterno, Me.butApplicaFiltro, Me.butRimuoviFiltro, Me.btnReport, Me.btnDettaglioChiamate, Me.btnGraficoDistribuzionechiamate, Me.butConfigurazione, Me.BarInfo, Me.butModHotel, Me.butExportCsv})
        Me.RibbonControl1.ItemsVertAlign = DevExpress.Utils.VertAlignment.Center
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 41
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1, Me.RibbonPage3, Me.RibbonPage2})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemDateEdit2, Me.RepositoryItemDateEdit3, Me.RepositoryItemCheckEdit1, Me.RepositoryItemCheckEdit3, Me.RepositoryItemCheckEdit4, Me.RepositoryItemCheckEdit5, Me.RepositoryItemCheckEdit6, Me.RepositoryItemCheckEdit7, Me.RepositoryItemCheckEdit8, Me.RepositoryItemCheckEdit9, Me.RepositoryItemCheckEdit10, Me.RepositoryItemSearchControl1, Me.RepositoryItemCheckedComboBoxEdit1, Me.RepositoryItemTimeEdit1})
        Me.RibbonControl1.ShowFullScreenButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(1228, 115)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        Me.RibbonControl1.ToolTipController = Me.ToolTipController1
        '
        'butAggiornaChiamate
        '
        Me.butAggiornaChiamate.Caption = "Aggiorna chiamate"
        Me.butAggiornaChiamate.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.butAggiornaChiamate.Glyph = CType(resources.GetObject("butAggiornaChiamate.Glyph"), System.Drawing.Image)
        Me.butAggiornaChiamate.Id = 3
        Me.butAggiornaChiamate.LargeWidth = 90
        Me.butAggiornaChiamate.Name = "butAggiornaChiamate"
        Me.butAggiornaChiamate.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'dataDa
        '
        Me.dataDa.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.dataDa.Caption = "Dalla data:"
        Me.dataDa.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.dataDa.Edit = Me.RepositoryItemDateEdit2
        Me.dataDa.Id = 4
        Me.dataDa.Name = "dataDa"
        Me.dataDa.Width = 130
        '
        'RepositoryItemDateEdit2
        '
        Me.RepositoryItemDateEdit2.AutoHeight = False
        Me.RepositoryItemDateEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit2.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.RepositoryItemDateEdit2.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = "HH:mm"
        Me.RepositoryItemDateEdit2.DisplayFormat.FormatString = "g"
        Me.RepositoryItemDateEdit2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        CType(Me.RepositoryItemDateEdit2, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = "g"
        Me.RepositoryItemDateEdit2.Name = "RepositoryItemDateEdit2"
        '
        'DataA
        '
        Me.DataA.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.DataA.Caption = "Alla data:"
        Me.DataA.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.DataA.Edit = Me.RepositoryItemDateEdit3
        Me.DataA.Id = 5
        Me.DataA.Name = "DataA"
        Me.DataA.Width = 130
        '
        'RepositoryItemDateEdit3
        '
        Me.RepositoryItemDateEdit3.AutoHeight = False
        Me.RepositoryItemDateEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit3.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.RepositoryItemDateEdit3.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        CType(Me.RepositoryItemDateEdit3.CalendarTimeProperties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = "HH:mm"
        Me.RepositoryItemDateEdit3.DisplayFormat.FormatString = "g"
        Me.RepositoryItemDateEdit3.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        CType(Me.RepositoryItemDateEdit3, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = "g"
        Me.RepositoryItemDateEdit3.Name = "RepositoryItemDateEdit3"
        '
        'checkEntranti
        '
        Me.checkEntranti.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkEntranti.Edit = Me.RepositoryItemCheckEdit1
        Me.checkEntranti.EditValue = True
        Me.checkEntranti.Id = 2
        Me.checkEntranti.Name = "checkEntranti"
        Me.checkEntranti.Width = 70
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Caption = "Entranti"
        Me.RepositoryItemCheckEdit1.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'checkUscenti
        '
        Me.checkUscenti.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkUscenti.Edit = Me.RepositoryItemCheckEdit3
        Me.checkUscenti.EditValue = True
        Me.checkUscenti.Id = 3
        Me.checkUscenti.Name = "checkUscenti"
        Me.checkUscenti.Width = 70
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.Caption = "Uscenti"
        Me.RepositoryItemCheckEdit3.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        '
        'checkPerse
        '
        Me.checkPerse.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkPerse.Edit = Me.RepositoryItemCheckEdit4
        Me.checkPerse.EditValue = True
        Me.checkPerse.Id = 5
        Me.checkPerse.Name = "checkPerse"
        Me.checkPerse.Width = 70
        '
        'RepositoryItemCheckEdit4
        '
        Me.RepositoryItemCheckEdit4.AutoHeight = False
        Me.RepositoryItemCheckEdit4.Caption = "Perse"
        Me.RepositoryItemCheckEdit4.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit4.Name = "RepositoryItemCheckEdit4"
        '
        'checkSconosciute
        '
        Me.checkSconosciute.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkSconosciute.Edit = Me.RepositoryItemCheckEdit5
        Me.checkSconosciute.EditValue = True
        Me.checkSconosciute.Id = 1
        Me.checkSconosciute.Name = "checkSconosciute"
        Me.checkSconosciute.Width = 90
        '
        'RepositoryItemCheckEdit5
        '
        Me.RepositoryItemCheckEdit5.AutoHeight = False
        Me.RepositoryItemCheckEdit5.Caption = "Sconosciute"
        Me.RepositoryItemCheckEdit5.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit5.Name = "RepositoryItemCheckEdit5"
        '
        'checkUrbane
        '
        Me.checkUrbane.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkUrbane.Edit = Me.RepositoryItemCheckEdit6
        Me.checkUrbane.EditValue = True
        Me.checkUrbane.Id = 2
        Me.checkUrbane.Name = "checkUrbane"
        Me.checkUrbane.Width = 90
        '
        'RepositoryItemCheckEdit6
        '
        Me.RepositoryItemCheckEdit6.AutoHeight = False
        Me.RepositoryItemCheckEdit6.Caption = "Urbane"
        Me.RepositoryItemCheckEdit6.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit6.Name = "RepositoryItemCheckEdit6"
        '
        'checkInterurbane
        '
        Me.checkInterurbane.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkInterurbane.Edit = Me.RepositoryItemCheckEdit7
        Me.checkInterurbane.EditValue = True
        Me.checkInterurbane.Id = 3
        Me.checkInterurbane.Name = "checkInterurbane"
        Me.checkInterurbane.Width = 90
        '
        'RepositoryItemCheckEdit7
        '
        Me.RepositoryItemCheckEdit7.AutoHeight = False
        Me.RepositoryItemCheckEdit7.Caption = "Interurbane"
        Me.RepositoryItemCheckEdit7.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit7.Name = "RepositoryItemCheckEdit7"
        '
        'checkInternazionali
        '
        Me.checkInternazionali.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkInternazionali.Edit = Me.RepositoryItemCheckEdit8
        Me.checkInternazionali.EditValue = True
        Me.checkInternazionali.Id = 4
        Me.checkInternazionali.Name = "checkInternazionali"
        Me.checkInternazionali.Width = 90
        '
        'RepositoryItemCheckEdit8
        '
        Me.RepositoryItemCheckEdit8.AutoHeight = False
        Me.RepositoryItemCheckEdit8.Caption = "Internazionali"
        Me.RepositoryItemCheckEdit8.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit8.Name = "RepositoryItemCheckEdit8"
        '
        'checkCellulari
        '
        Me.checkCellulari.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkCellulari.Edit = Me.RepositoryItemCheckEdit9
        Me.checkCellulari.EditValue = True
        Me.checkCellulari.Id = 5
        Me.checkCellulari.Name = "checkCellulari"
        Me.checkCellulari.Width = 90
        '
        'RepositoryItemCheckEdit9
        '
        Me.RepositoryItemCheckEdit9.AutoHeight = False
        Me.RepositoryItemCheckEdit9.Caption = "Cellulari"
        Me.RepositoryItemCheckEdit9.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit9.Name = "RepositoryItemCheckEdit9"
        '
        'checkAltre
        '
        Me.checkAltre.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.checkAltre.Edit = Me.RepositoryItemCheckEdit10
        Me.checkAltre.EditValue = True
        Me.checkAltre.Id = 6
        Me.checkAltre.Name = "checkAltre"
        Me.checkAltre.Width = 90
        '
        'RepositoryItemCheckEdit10
        '
        Me.RepositoryItemCheckEdit10.AutoHeight = False
        Me.RepositoryItemCheckEdit10.Caption = "Altre"
        Me.RepositoryItemCheckEdit10.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemCheckEdit10.Name = "RepositoryItemCheckEdit10"
        '
        'txtRicercaNumero
        '
        Me.txtRicercaNumero.Caption = "Filtra per numero"
        Me.txtRicercaNumero.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.txtRicercaNumero.Edit = Me.RepositoryItemSearchControl1
        Me.txtRicercaNumero.Id = 2
        Me.txtRicercaNumero.Name = "txtRicercaNumero"
        Me.txtRicercaNumero.Width = 200
        '
        'RepositoryItemSearchControl1
        '
        Me.RepositoryItemSearchControl1.AutoHeight = False
        Me.RepositoryItemSearchControl1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.RepositoryItemSearchControl1.Name = "RepositoryItemSearchControl1"
        Me.RepositoryItemSearchControl1.NullValuePrompt = "Inserire il numero da filtrare..."
        '
        'listRicercaInterno
        '
        Me.listRicercaInterno.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.listRicercaInterno.Caption = "Filtra per interno"
        Me.listRicercaInterno.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.listRicercaInterno.Edit = Me.RepositoryItemCheckedComboBoxEdit1
        Me.listRicercaInterno.Id = 4
        Me.listRicercaInterno.Name = "listRicercaInterno"
        Me.listRicercaInterno.Width = 200
        '
        'RepositoryItemCheckedComboBoxEdit1
        '
        Me.RepositoryItemCheckedComboBoxEdit1.AllowMultiSelect = True
        Me.RepositoryItemCheckedComboBoxEdit1.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEdit1.Name = "RepositoryItemCheckedComboBoxEdit1"
        Me.RepositoryItemCheckedComboBoxEdit1.SelectAllItemCaption = "(Seleziona tutti)"
        '
        'butApplicaFiltro
        '
        Me.butApplicaFiltro.Caption = "Applica filtro"
        Me.butApplicaFiltro.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.butApplicaFiltro.Glyph = Global.SMDRApp.My.Resources.Icons.filtro24
        Me.butApplicaFiltro.Id = 7
        Me.butApplicaFiltro.LargeWidth = 70
        Me.butApplicaFiltro.Name = "butApplicaFiltro"
        Me.butApplicaFiltro.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'butRimuoviFiltro
        '
        Me.butRimuoviFiltro.Caption = "Rimuovi filtro"
        Me.butRimuoviFiltro.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.butRimuoviFiltro.Enabled = False
        Me.butRimuoviFiltro.Glyph = Global.SMDRApp.My.Resources.Icons.nofiltro24
        Me.butRimuoviFiltro.Id = 8
        Me.butRimuoviFiltro.LargeWidth = 70
        Me.butRimuoviFiltro.Name = "butRimuoviFiltro"
        Me.butRimuoviFiltro.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'btnReport
        '
        Me.btnReport.Caption = "Report"
        Me.btnReport.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnReport.Glyph = Global.SMDRApp.My.Resources.Icons.stampa24
        Me.btnReport.Id = 14
        Me.btnReport.LargeGlyph = Global.SMDRApp.My.Resources.Icons.stampa24
        Me.btnReport.LargeWidth = 70
        Me.btnReport.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnDettaglioChiamate), New DevExpress.XtraBars.LinkPersistInfo(Me.btnGraficoDistribuzionechiamate)})
        Me.btnReport.Name = "btnReport"
        '
        'btnDettaglioChiamate
        '
        Me.btnDettaglioChiamate.Caption = "Dettaglio Chiamate"
        Me.btnDettaglioChiamate.Id = 15
        Me.btnDettaglioChiamate.Name = "btnDettaglioChiamate"
        '
        'btnGraficoDistribuzionechiamate
        '
        Me.btnGraficoDistribuzionechiamate.Caption = "Report Statistiche"
        Me.btnGraficoDistribuzionechiamate.Id = 16
        Me.btnGraficoDistribuzionechiamate.Name = "btnGraficoDistribuzionechiamate"
        '
        'butConfigurazione
        '
        Me.butConfigurazione.Caption = "Configurazione"
        Me.butConfigurazione.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.butConfigurazione.Glyph = CType(resources.GetObject("butConfigurazione.Glyph"), System.Drawing.Image)
        Me.butConfigurazione.Id = 17
        Me.butConfigurazione.LargeWidth = 90
        Me.butConfigurazione.Name = "butConfigurazione"
        Me.butConfigurazione.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarInfo
        '
        Me.BarInfo.Caption = "Info"
        Me.BarInfo.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.BarInfo.Glyph = CType(resources.GetObject("BarInfo.Glyph"), System.Drawing.Image)
        Me.BarInfo.Id = 1
        Me.BarInfo.LargeWidth = 90
        Me.BarInfo.Name = "BarInfo"
        Me.BarInfo.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'butModHotel
        '
        Me.butModHotel.Caption = "Apri Modulo Hotel"
        Me.butModHotel.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.butModHotel.Id = 5
        Me.butModHotel.LargeGlyph = Global.SMDRApp.My.Resources.Icons.icona3_48
        Me.butModHotel.LargeWidth = 90
        Me.butModHotel.Name = "butModHotel"
        Me.butModHotel.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'butExportCsv
        '
        Me.butExportCsv.Caption = "CSV"
        Me.butExportCsv.Glyph = Global.SMDRApp.My.Resources.Icons.excel
        Me.butExportCsv.Id = 19
        Me.butExportCsv.LargeWidth = 70
        Me.butExportCsv.Name = "butExportCsv"
        Me.butExportCsv.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2, Me.RibbonPageGroup3, Me.RibbonPageGroup4, Me.RibbonPageGroup5, Me.RibbonPageGroup6, Me.RibbonPageGroup7, Me.RibbonPageGroup11})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "HOME"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.AllowMinimize = False
        Me.RibbonPageGroup1.AllowTextClipping = False
        Me.RibbonPageGroup1.ItemLinks.Add(Me.butAggiornaChiamate)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.ShowCaptionButton = False
        Me.RibbonPageGroup1.Text = "Dati"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.AllowMinimize = False
        Me.RibbonPageGroup2.AllowTextClipping = False
        Me.RibbonPageGroup2.ItemLinks.Add(Me.dataDa)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.DataA)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.ShowCaptionButton = False
        Me.RibbonPageGroup2.Text = "Filtro data"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.AllowTextClipping = False
        Me.RibbonPageGroup3.ItemLinks.Add(Me.checkEntranti)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.checkUscenti)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.checkPerse)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.ShowCaptionButton = False
        Me.RibbonPageGroup3.Text = "Filtro direzione"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.AllowMinimize = False
        Me.RibbonPageGroup4.AllowTextClipping = False
        Me.RibbonPageGroup4.ItemLinks.Add(Me.checkUrbane)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.checkInterurbane)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.checkInternazionali)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.checkCellulari)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.checkAltre)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.checkSconosciute)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.ShowCaptionButton = False
        Me.RibbonPageGroup4.Text = "Filtro tipo"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.AllowMinimize = False
        Me.RibbonPageGroup5.AllowTextClipping = False
        Me.RibbonPageGroup5.ItemLinks.Add(Me.txtRicercaNumero)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.listRicercaInterno)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        Me.RibbonPageGroup5.ShowCaptionButton = False
        Me.RibbonPageGroup5.Text = "Filtro numero"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.AllowMinimize = False
        Me.RibbonPageGroup6.AllowTextClipping = False
        Me.RibbonPageGroup6.ItemLinks.Add(Me.butApplicaFiltro)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.butRimuoviFiltro)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.ShowCaptionButton = False
        Me.RibbonPageGroup6.Text = "Applicazione filtro"
        '
        'RibbonPageGroup7
        '
        Me.RibbonPageGroup7.AllowMinimize = False
        Me.RibbonPageGroup7.AllowTextClipping = False
        Me.RibbonPageGroup7.ItemLinks.Add(Me.btnReport)
        Me.RibbonPageGroup7.Name = "RibbonPageGroup7"
        Me.RibbonPageGroup7.ShowCaptionButton = False
        Me.RibbonPageGroup7.Text = "Report"
        '
        'RibbonPageGroup11
        '
        Me.RibbonPageGroup11.AllowMinimize = False
        Me.RibbonPageGroup11.AllowTextClipping = False
        Me.RibbonPageGroup11.ItemLinks.Add(Me.butExportCsv)
        Me.RibbonPageGroup11.Name = "RibbonPageGroup11"
        Me.RibbonPageGroup11.ShowCaptionButton = False
        Me.RibbonPageGroup11.Text = "Esportazione"
        '
        'RibbonPage3
        '
        Me.RibbonPage3.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup10})
        Me.RibbonPage3.Name = "RibbonPage3"
        Me.RibbonPage3.Text = "HOTEL"
        '
        'RibbonPageGroup10
        '
        Me.RibbonPageGroup10.AllowMinimize = False
        Me.RibbonPageGroup10.AllowTextClipping = False
        Me.RibbonPageGroup10.ItemLinks.Add(Me.butModHotel)
        Me.RibbonPageGroup10.Name = "RibbonPageGroup10"
        Me.RibbonPageGroup10.ShowCaptionButton = False
        '
        'RibbonPage2
        '
        Me.RibbonPage2.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup8, Me.RibbonPageGroup9})
        Me.RibbonPage2.Name = "RibbonPage2"
        Me.RibbonPage2.Text = "CONFIGURAZIONE"
        '
        'RibbonPageGroup8
        '
        Me.RibbonPageGroup8.AllowMinimize = False
        Me.RibbonPageGroup8.AllowTextClipping = False
        Me.RibbonPageGroup8.ItemLinks.Add(Me.butConfigurazione)
        Me.RibbonPageGroup8.Name = "RibbonPageGroup8"
        Me.RibbonPageGroup8.ShowCaptionButton = False
        '
        'RibbonPageGroup9
        '
        Me.RibbonPageGroup9.AllowMinimize = False
        Me.RibbonPageGroup9.AllowTextClipping = False
        Me.RibbonPageGroup9.Glyph = CType(resources.GetObject("RibbonPageGroup9.Glyph"), System.Drawing.Image)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BarInfo)
        Me.RibbonPageGroup9.Name = "RibbonPageGroup9"
        Me.RibbonPageGroup9.ShowCaptionButton = False
        '
        'RepositoryItemTimeEdit1
        '
        Me.RepositoryItemTimeEdit1.AutoHeight = False
        Me.RepositoryItemTimeEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemTimeEdit1.Name = "RepositoryItemTimeEdit1"
        '
        'ToolTipController1
        '
        Me.ToolTipController1.Active = False
        '
        'BackstageViewControl1
        '
        Me.BackstageViewControl1.ColorScheme = DevExpress.XtraBars.Ribbon.RibbonControlColorScheme.[Default]
        Me.BackstageViewControl1.Controls.Add(Me.BackstageViewClientControl1)
        Me.BackstageViewControl1.Items.Add(Me.BackstageViewTabItem1)
        Me.BackstageViewControl1.Location = New System.Drawing.Point(57, 172)
        Me.BackstageViewControl1.Name = "BackstageViewControl1"
        Me.BackstageViewControl1.SelectedTab = Nothing
        Me.BackstageViewControl1.Size = New System.Drawing.Size(480, 150)
        Me.BackstageViewControl1.TabIndex = 3
        '
        'BackstageViewClientControl1
        '
        Me.BackstageViewClientControl1.Location = New System.Drawing.Point(195, 0)
        Me.BackstageViewClientControl1.Name = "BackstageViewClientControl1"
        Me.BackstageViewClientControl1.Size = New System.Drawing.Size(285, 150)
        Me.BackstageViewClientControl1.TabIndex = 0
        '
        'BackstageViewTabItem1
        '
        Me.BackstageViewTabItem1.Caption = "BackstageViewTabItem1"
        Me.BackstageViewTabItem1.ContentControl = Me.BackstageViewClientControl1
        Me.BackstageViewTabItem1.Name = "BackstageViewTabItem1"
        Me.BackstageViewTabItem1.Selected = False
        '
        'CallsTableAdapter
        '
        Me.CallsTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.AlertsTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.CallsTableAdapter = Me.CallsTableAdapter
        Me.TableAdapterManager.ExtensionsTableAdapter = Nothing
        Me.TableAdapterManager.HotelDataTableAdapter = Nothing
        Me.TableAdapterManager.RoomsActLogTableAdapter = Nothing
        Me.TableAdapterManager.RoomsTableAdapter = Nothing
        Me.TableAdapterManager.TimedRemindersTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = SMDRApp.databaseDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'Grid1
        '
        Me.Grid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Grid1.DataSource = Me.BindingSource1
        Me.Grid1.Location = New System.Drawing.Point(0, 115)
        Me.Grid1.MainView = Me.GridView1
        Me.Grid1.MenuManager = Me.RibbonControl1
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox1})
        Me.Grid1.Size = New System.Drawing.Size(1228, 321)
        Me.Grid1.TabIndex = 1
        Me.Grid1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.FooterPanel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GridView1.Appearance.FooterPanel.Options.UseFont = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colID, Me.colDateTime, Me.colCO, Me.colACCCode, Me.colType1, Me.colTipoChiamata, Me.colDialNumber, Me.colExt, Me.colDuration, Me.colType2, Me.colCost, Me.colTR, Me.colTrasf})
        Me.GridView1.GridControl = Me.Grid1
        Me.GridView1.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "DateTime", Nothing, "- Numero chiamate: {0}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Duration", Nothing, "Durata totale: {0}", ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Cost", Nothing, "Costo totale: {0}")})
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsMenu.EnableFooterMenu = False
        Me.GridView1.OptionsPrint.AllowMultilineHeaders = True
        Me.GridView1.OptionsPrint.ExpandAllGroups = False
        Me.GridView1.OptionsPrint.PrintVertLines = False
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridView1.OptionsSelection.EnableAppearanceHideSelection = False
        Me.GridView1.OptionsSelection.UseIndicatorForSelection = False
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupedColumns = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowIndicator = False
        Me.GridView1.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colDateTime, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'colID
        '
        Me.colID.AppearanceCell.Options.UseTextOptions = True
        Me.colID.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colID.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colID.AppearanceHeader.Options.UseTextOptions = True
        Me.colID.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colID.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colID.DisplayFormat.FormatString = "t"
        Me.colID.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colID.FieldName = "ID"
        Me.colID.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.AllowEdit = False
        Me.colID.OptionsColumn.AllowShowHide = False
        Me.colID.OptionsColumn.ReadOnly = True
        Me.colID.OptionsFilter.AllowFilter = False
        '
        'colDateTime
        '
        Me.colDateTime.AppearanceCell.Options.UseTextOptions = True
        Me.colDateTime.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colDateTime.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colDateTime.AppearanceHeader.Options.UseTextOptions = True
        Me.colDateTime.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colDateTime.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colDateTime.Caption = "Data e ora"
        Me.colDateTime.DisplayFormat.FormatString = "g"
        Me.colDateTime.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colDateTime.FieldName = "DateTime"
        Me.colDateTime.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colDateTime.Name = "colDateTime"
        Me.colDateTime.OptionsColumn.AllowEdit = False
        Me.colDateTime.OptionsColumn.AllowShowHide = False
        Me.colDateTime.OptionsFilter.AllowFilter = False
        Me.colDateTime.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "DateTime", "Tot. chiamate: {0}")})
        Me.colDateTime.Visible = True
        Me.colDateTime.VisibleIndex = 0
        Me.colDateTime.Width = 112
        '
        'colCO
        '
        Me.colCO.AppearanceCell.Options.UseTextOptions = True
        Me.colCO.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCO.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colCO.AppearanceHeader.Options.UseTextOptions = True
        Me.colCO.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCO.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colCO.Caption = "CO"
        Me.colCO.FieldName = "CO"
        Me.colCO.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colCO.Name = "colCO"
        Me.colCO.OptionsColumn.AllowEdit = False
        Me.colCO.OptionsColumn.AllowShowHide = False
        Me.colCO.OptionsFilter.AllowFilter = False
        Me.colCO.Visible = True
        Me.colCO.VisibleIndex = 1
        Me.colCO.Width = 56
        '
        'colACCCode
        '
        Me.colACCCode.AppearanceCell.Options.UseTextOptions = True
        Me.colACCCode.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colACCCode.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colACCCode.AppearanceHeader.Options.UseTextOptions = True
        Me.colACCCode.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colACCCode.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colACCCode.Caption = "ACC Code"
        Me.colACCCode.FieldName = "ACCCode"
        Me.colACCCode.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colACCCode.Name = "colACCCode"
        Me.colACCCode.OptionsColumn.AllowEdit = False
        Me.colACCCode.OptionsColumn.AllowShowHide = False
        Me.colACCCode.OptionsFilter.AllowFilter = False
        Me.colACCCode.Visible = True
        Me.colACCCode.VisibleIndex = 2
        '
        'colType1
        '
        Me.colType1.AppearanceCell.Options.UseTextOptions = True
        Me.colType1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colType1.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colType1.AppearanceHeader.Options.UseTextOptions = True
        Me.colType1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colType1.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colType1.Caption = "Direzione"
        Me.colType1.ColumnEdit = Me.RepositoryItemImageComboBox1
        Me.colType1.FieldName = "Type1"
        Me.colType1.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colType1.Name = "colType1"
        Me.colType1.OptionsColumn.AllowEdit = False
        Me.colType1.OptionsColumn.AllowShowHide = False
        Me.colType1.OptionsFilter.AllowFilter = False
        Me.colType1.Visible = True
        Me.colType1.VisibleIndex = 3
        Me.colType1.Width = 119
        '
        'RepositoryItemImageComboBox1
        '
        Me.RepositoryItemImageComboBox1.AutoHeight = False
        Me.RepositoryItemImageComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox1.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.RepositoryItemImageComboBox1.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Interna", 0, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Entrante", 1, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Uscente", 2, 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Persa", 3, 3)})
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        Me.RepositoryItemImageComboBox1.SmallImages = Me.Type1IconCollection
        '
        'Type1IconCollection
        '
        Me.Type1IconCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.Type1IconCollection.ImageStream = CType(resources.GetObject("Type1IconCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.Type1IconCollection.Images.SetKeyName(0, "double cross.png")
        Me.Type1IconCollection.Images.SetKeyName(1, "entrante32.png")
        Me.Type1IconCollection.Images.SetKeyName(2, "uscente32.png")
        Me.Type1IconCollection.Images.SetKeyName(3, "persa32.png")
        '
        'colTipoChiamata
        '
        Me.colTipoChiamata.AppearanceCell.Options.UseTextOptions = True
        Me.colTipoChiamata.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTipoChiamata.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colTipoChiamata.AppearanceHeader.Options.UseTextOptions = True
        Me.colTipoChiamata.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTipoChiamata.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colTipoChiamata.Caption = "Tipo Chiamata"
        Me.colTipoChiamata.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colTipoChiamata.Name = "colTipoChiamata"
        Me.colTipoChiamata.OptionsColumn.AllowEdit = False
        Me.colTipoChiamata.OptionsColumn.AllowShowHide = False
        Me.colTipoChiamata.OptionsFilter.AllowFilter = False
        Me.colTipoChiamata.Visible = True
        Me.colTipoChiamata.VisibleIndex = 4
        Me.colTipoChiamata.Width = 119
        '
        'colDialNumber
        '
        Me.colDialNumber.AppearanceCell.Options.UseTextOptions = True
        Me.colDialNumber.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colDialNumber.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colDialNumber.AppearanceHeader.Options.UseTextOptions = True
        Me.colDialNumber.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colDialNumber.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colDialNumber.Caption = "Numero Telefonico"
        Me.colDialNumber.FieldName = "DialNumber"
        Me.colDialNumber.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colDialNumber.Name = "colDialNumber"
        Me.colDialNumber.OptionsColumn.AllowShowHide = False
        Me.colDialNumber.OptionsColumn.ReadOnly = True
        Me.colDialNumber.OptionsFilter.AllowFilter = False
        Me.colDialNumber.Visible = True
        Me.colDialNumber.VisibleIndex = 5
        Me.colDialNumber.Width = 119
        '
        'colExt
        '
        Me.colExt.AppearanceCell.Options.UseTextOptions = True
        Me.colExt.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colExt.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colExt.AppearanceHeader.Options.UseTextOptions = True
        Me.colExt.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colExt.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colExt.Caption = "Interno"
        Me.colExt.FieldName = "Ext"
        Me.colExt.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colExt.Name = "colExt"
        Me.colExt.OptionsColumn.AllowEdit = False
        Me.colExt.OptionsColumn.AllowShowHide = False
        Me.colExt.OptionsFilter.AllowFilter = False
        Me.colExt.Visible = True
        Me.colExt.VisibleIndex = 6
        Me.colExt.Width = 119
        '
        'colDuration
        '
        Me.colDuration.AppearanceCell.Options.UseTextOptions = True
        Me.colDuration.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colDuration.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colDuration.AppearanceHeader.Options.UseTextOptions = True
        Me.colDuration.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colDuration.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colDuration.Caption = "Durata"
        Me.colDuration.FieldName = "Duration"
        Me.colDuration.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colDuration.Name = "colDuration"
        Me.colDuration.OptionsColumn.AllowEdit = False
        Me.colDuration.OptionsColumn.AllowShowHide = False
        Me.colDuration.OptionsFilter.AllowFilter = False
        Me.colDuration.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Duration", "Durata: {0}")})
        Me.colDuration.Visible = True
        Me.colDuration.VisibleIndex = 7
        Me.colDuration.Width = 119
        '
        'colType2
        '
        Me.colType2.AppearanceCell.Options.UseTextOptions = True
        Me.colType2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colType2.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colType2.AppearanceHeader.Options.UseTextOptions = True
        Me.colType2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colType2.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colType2.FieldName = "Type2"
        Me.colType2.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colType2.Name = "colType2"
        Me.colType2.OptionsColumn.AllowEdit = False
        Me.colType2.OptionsColumn.AllowShowHide = False
        Me.colType2.OptionsFilter.AllowFilter = False
        '
        'colCost
        '
        Me.colCost.AppearanceCell.Options.UseTextOptions = True
        Me.colCost.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCost.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colCost.AppearanceHeader.Options.UseTextOptions = True
        Me.colCost.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colCost.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colCost.Caption = "Costo"
        Me.colCost.FieldName = "Cost"
        Me.colCost.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colCost.Name = "colCost"
        Me.colCost.OptionsColumn.AllowEdit = False
        Me.colCost.OptionsColumn.AllowShowHide = False
        Me.colCost.OptionsFilter.AllowFilter = False
        Me.colCost.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Cost", "Costo: {0}")})
        Me.colCost.Visible = True
        Me.colCost.VisibleIndex = 8
        Me.colCost.Width = 119
        '
        'colTR
        '
        Me.colTR.AppearanceCell.Options.UseTextOptions = True
        Me.colTR.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTR.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colTR.AppearanceHeader.Options.UseTextOptions = True
        Me.colTR.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTR.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colTR.FieldName = "TR"
        Me.colTR.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colTR.Name = "colTR"
        Me.colTR.OptionsColumn.AllowEdit = False
        Me.colTR.OptionsColumn.AllowShowHide = False
        Me.colTR.OptionsFilter.AllowFilter = False
        '
        'colTrasf
        '
        Me.colTrasf.AppearanceCell.Options.UseTextOptions = True
        Me.colTrasf.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTrasf.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colTrasf.AppearanceHeader.Options.UseTextOptions = True
        Me.colTrasf.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTrasf.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colTrasf.Caption = "Trasferita"
        Me.colTrasf.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.colTrasf.Name = "colTrasf"
        Me.colTrasf.OptionsColumn.AllowEdit = False
        Me.colTrasf.OptionsColumn.AllowShowHide = False
        Me.colTrasf.OptionsFilter.AllowFilter = False
        Me.colTrasf.Visible = True
        Me.colTrasf.VisibleIndex = 9
        Me.colTrasf.Width = 126
        '
        'BarButtonGroup2
        '
        Me.BarButtonGroup2.Id = -1
        Me.BarButtonGroup2.Name = "BarButtonGroup2"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 439)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1228, 22)
        Me.StatusStrip1.TabIndex = 4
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
        'ExtensionsBindingSource
        '
        Me.ExtensionsBindingSource.DataMember = "Extensions"
        Me.ExtensionsBindingSource.DataSource = Me.DatabaseDataSet
        '
        'ExtensionsTableAdapter
        '
        Me.ExtensionsTableAdapter.ClearBeforeFill = True
        '
        'BarEditItem2
        '
        Me.BarEditItem2.Caption = "Ora"
        Me.BarEditItem2.Edit = Me.RepositoryItemTimeEdit1
        Me.BarEditItem2.Id = 20
        Me.BarEditItem2.Name = "BarEditItem2"
        Me.BarEditItem2.Width = 70
        '
        'updateCallsIconCollection
        '
        Me.updateCallsIconCollection.ImageSize = New System.Drawing.Size(48, 48)
        Me.updateCallsIconCollection.ImageStream = CType(resources.GetObject("updateCallsIconCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.updateCallsIconCollection.Images.SetKeyName(0, "pause.png")
        Me.updateCallsIconCollection.Images.SetKeyName(1, "refresh.png")
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1228, 461)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.BackstageViewControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.Text = "SMDRApp Client"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit3.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSearchControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTimeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BackstageViewControl1.ResumeLayout(False)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Type1IconCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.ExtensionsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updateCallsIconCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
