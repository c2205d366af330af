<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HotelDataEditForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HotelDataEditForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem11 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem12 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem13 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Me.DatabaseDataSet = New SMDRApp.databaseDataSet()
        Me.RoomsActLogBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RoomsActLogTableAdapter = New SMDRApp.databaseDataSetTableAdapters.RoomsActLogTableAdapter()
        Me.TableAdapterManager = New SMDRApp.databaseDataSetTableAdapters.TableAdapterManager()
        Me.RoomsActLogGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridViewRoomsActLog = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colCheckIn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCheckOut = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colArchived = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ArchiviatoCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colExt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnEsci = New DevExpress.XtraBars.BarButtonItem()
        Me.insertButtonEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.editButtonEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.deleteButtonEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.toggleButtonEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.lblRoom = New DevExpress.XtraBars.BarStaticItem()
        Me.btnSave = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoomsActLogBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoomsActLogGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewRoomsActLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArchiviatoCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DatabaseDataSet
        '
        Me.DatabaseDataSet.DataSetName = "databaseDataSet"
        Me.DatabaseDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'RoomsActLogBindingSource
        '
        Me.RoomsActLogBindingSource.DataMember = "RoomsActLog"
        Me.RoomsActLogBindingSource.DataSource = Me.DatabaseDataSet
        '
        'RoomsActLogTableAdapter
        '
        Me.RoomsActLogTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.AlertsTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.CallsTableAdapter = Nothing
        Me.TableAdapterManager.ExtensionsTableAdapter = Nothing
        Me.TableAdapterManager.HotelDataTableAdapter = Nothing
        Me.TableAdapterManager.RoomsActLogTableAdapter = Me.RoomsActLogTableAdapter
        Me.TableAdapterManager.RoomsTableAdapter = Nothing
        Me.TableAdapterManager.TimedRemindersTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = SMDRApp.databaseDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'RoomsActLogGridControl
        '
        Me.RoomsActLogGridControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.RoomsActLogGridControl.DataSource = Me.RoomsActLogBindingSource
        Me.RoomsActLogGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RoomsActLogGridControl.Location = New System.Drawing.Point(0, 56)
        Me.RoomsActLogGridControl.MainView = Me.GridViewRoomsActLog
        Me.RoomsActLogGridControl.Name = "RoomsActLogGridControl"
        Me.RoomsActLogGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ArchiviatoCheckEdit1})
        Me.RoomsActLogGridControl.Size = New System.Drawing.Size(702, 370)
        Me.RoomsActLogGridControl.TabIndex = 21
        Me.RoomsActLogGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewRoomsActLog})
        '
        'GridViewRoomsActLog
        '
        Me.GridViewRoomsActLog.Appearance.SelectedRow.BackColor = System.Drawing.Color.MistyRose
        Me.GridViewRoomsActLog.Appearance.SelectedRow.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.GridViewRoomsActLog.Appearance.SelectedRow.Options.UseBackColor = True
        Me.GridViewRoomsActLog.Appearance.SelectedRow.Options.UseFont = True
        Me.GridViewRoomsActLog.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colCheckIn, Me.colCheckOut, Me.colArchived, Me.colExt})
        Me.GridViewRoomsActLog.GridControl = Me.RoomsActLogGridControl
        Me.GridViewRoomsActLog.Name = "GridViewRoomsActLog"
        Me.GridViewRoomsActLog.OptionsCustomization.AllowFilter = False
        Me.GridViewRoomsActLog.OptionsCustomization.AllowGroup = False
        Me.GridViewRoomsActLog.OptionsCustomization.AllowSort = False
        Me.GridViewRoomsActLog.OptionsMenu.EnableColumnMenu = False
        Me.GridViewRoomsActLog.OptionsMenu.EnableFooterMenu = False
        Me.GridViewRoomsActLog.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewRoomsActLog.OptionsMenu.ShowAddNewSummaryItem = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewRoomsActLog.OptionsMenu.ShowAutoFilterRowItem = False
        Me.GridViewRoomsActLog.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        Me.GridViewRoomsActLog.OptionsMenu.ShowGroupSortSummaryItems = False
        Me.GridViewRoomsActLog.OptionsMenu.ShowSplitItem = False
        Me.GridViewRoomsActLog.OptionsView.ShowGroupPanel = False
        Me.GridViewRoomsActLog.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colCheckIn, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colCheckIn
        '
        Me.colCheckIn.Caption = "Check In"
        Me.colCheckIn.DisplayFormat.FormatString = "g"
        Me.colCheckIn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCheckIn.FieldName = "CheckIn"
        Me.colCheckIn.Name = "colCheckIn"
        Me.colCheckIn.OptionsColumn.AllowEdit = False
        Me.colCheckIn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckIn.OptionsColumn.AllowIncrementalSearch = False
        Me.colCheckIn.OptionsColumn.AllowMove = False
        Me.colCheckIn.OptionsColumn.AllowShowHide = False
        Me.colCheckIn.OptionsColumn.ShowInCustomizationForm = False
        Me.colCheckIn.OptionsColumn.ShowInExpressionEditor = False
        Me.colCheckIn.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.colCheckIn.Visible = True
        Me.colCheckIn.VisibleIndex = 0
        '
        'colCheckOut
        '
        Me.colCheckOut.Caption = "Check Out"
        Me.colCheckOut.DisplayFormat.FormatString = "g"
        Me.colCheckOut.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCheckOut.FieldName = "CheckOut"
        Me.colCheckOut.Name = "colCheckOut"
        Me.colCheckOut.OptionsColumn.AllowEdit = False
        Me.colCheckOut.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colCheckOut.OptionsColumn.AllowIncrementalSearch = False
        Me.colCheckOut.OptionsColumn.AllowMove = False
        Me.colCheckOut.OptionsColumn.AllowShowHide = False
        Me.colCheckOut.OptionsColumn.ShowInCustomizationForm = False
        Me.colCheckOut.OptionsColumn.ShowInExpressionEditor = False
        Me.colCheckOut.Visible = True
        Me.colCheckOut.VisibleIndex = 1
        '
        'colArchived
        '
        Me.colArchived.Caption = "Archiviato"
        Me.colArchived.ColumnEdit = Me.ArchiviatoCheckEdit1
        Me.colArchived.FieldName = "Archived"
        Me.colArchived.Name = "colArchived"
        Me.colArchived.OptionsColumn.AllowEdit = False
        Me.colArchived.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colArchived.OptionsColumn.AllowIncrementalSearch = False
        Me.colArchived.OptionsColumn.AllowMove = False
        Me.colArchived.OptionsColumn.AllowShowHide = False
        Me.colArchived.OptionsColumn.ShowInCustomizationForm = False
        Me.colArchived.OptionsColumn.ShowInExpressionEditor = False
        Me.colArchived.Visible = True
        Me.colArchived.VisibleIndex = 2
        '
        'ArchiviatoCheckEdit1
        '
        Me.ArchiviatoCheckEdit1.AutoHeight = False
        Me.ArchiviatoCheckEdit1.Name = "ArchiviatoCheckEdit1"
        '
        'colExt
        '
        Me.colExt.FieldName = "Ext"
        Me.colExt.Name = "colExt"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.deleteButtonEdit, Me.editButtonEdit, Me.insertButtonEdit, Me.toggleButtonEdit, Me.btnEsci, Me.lblRoom, Me.BarButtonItem1, Me.btnSave})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 8
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnEsci, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSave), New DevExpress.XtraBars.LinkPersistInfo(Me.insertButtonEdit, True), New DevExpress.XtraBars.LinkPersistInfo(Me.editButtonEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.deleteButtonEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.toggleButtonEdit, True), New DevExpress.XtraBars.LinkPersistInfo(Me.lblRoom)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawBorder = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'btnEsci
        '
        Me.btnEsci.Caption = "Esci"
        Me.btnEsci.Glyph = Global.SMDRApp.My.Resources.Resources.esci
        Me.btnEsci.Id = 4
        Me.btnEsci.Name = "btnEsci"
        '
        'insertButtonEdit
        '
        Me.insertButtonEdit.Caption = "Inserisci"
        Me.insertButtonEdit.Glyph = Global.SMDRApp.My.Resources.Resources.aggiungi_48
        Me.insertButtonEdit.Id = 2
        Me.insertButtonEdit.Name = "insertButtonEdit"
        SuperToolTip1.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        ToolTipTitleItem1.Text = "Inserisci"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Inserisce un nuovo intervallo check in-check out."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem8)
        Me.insertButtonEdit.SuperTip = SuperToolTip1
        '
        'editButtonEdit
        '
        Me.editButtonEdit.Caption = "Modifica"
        Me.editButtonEdit.Glyph = Global.SMDRApp.My.Resources.Resources.edit
        Me.editButtonEdit.Id = 1
        Me.editButtonEdit.Name = "editButtonEdit"
        ToolTipTitleItem2.Text = "Modifica"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "Modifica i dati selezionati."
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem9)
        Me.editButtonEdit.SuperTip = SuperToolTip2
        '
        'deleteButtonEdit
        '
        Me.deleteButtonEdit.Caption = "Elimina"
        Me.deleteButtonEdit.Glyph = Global.SMDRApp.My.Resources.Resources.elimina_48
        Me.deleteButtonEdit.Id = 0
        Me.deleteButtonEdit.Name = "deleteButtonEdit"
        ToolTipTitleItem3.Text = "Elimina"
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Elimina i dati selezionati."
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem10)
        Me.deleteButtonEdit.SuperTip = SuperToolTip3
        '
        'toggleButtonEdit
        '
        Me.toggleButtonEdit.Caption = "Cambia Archiviato"
        Me.toggleButtonEdit.Glyph = Global.SMDRApp.My.Resources.Resources.changeFlag
        Me.toggleButtonEdit.Id = 3
        Me.toggleButtonEdit.Name = "toggleButtonEdit"
        ToolTipTitleItem4.Text = "Cambia Archiviato"
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = "Cambia lo stato di archiviazione dei dati selezionati." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Se i dati risultano archivi" & _
            "ati il flag archiviato verrà tolto, altrimenti verrà applicato."
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        SuperToolTip4.Items.Add(ToolTipItem11)
        Me.toggleButtonEdit.SuperTip = SuperToolTip4
        '
        'lblRoom
        '
        Me.lblRoom.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.lblRoom.Caption = "Camera n. XXX"
        Me.lblRoom.Id = 5
        Me.lblRoom.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoom.ItemAppearance.Normal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.lblRoom.ItemAppearance.Normal.Options.UseFont = True
        Me.lblRoom.ItemAppearance.Normal.Options.UseForeColor = True
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'btnSave
        '
        Me.btnSave.Caption = "Salva"
        Me.btnSave.Glyph = Global.SMDRApp.My.Resources.Resources.save_48
        Me.btnSave.Id = 7
        Me.btnSave.Name = "btnSave"
        ToolTipTitleItem5.Text = "Salva"
        ToolTipItem12.LeftIndent = 6
        ToolTipItem12.Text = "Salva i dati e chiude."
        SuperToolTip5.Items.Add(ToolTipTitleItem5)
        SuperToolTip5.Items.Add(ToolTipItem12)
        Me.btnSave.SuperTip = SuperToolTip5
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(702, 56)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 426)
        Me.barDockControlBottom.Size = New System.Drawing.Size(702, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 56)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 370)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(702, 56)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 370)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Id = 6
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Cambia Archiviato"
        Me.BarButtonItem2.Glyph = Global.SMDRApp.My.Resources.Resources.changeFlag
        Me.BarButtonItem2.Id = 3
        Me.BarButtonItem2.Name = "BarButtonItem2"
        ToolTipTitleItem6.Text = "Cambia Archiviato"
        ToolTipItem13.LeftIndent = 6
        ToolTipItem13.Text = "Cambia lo stato di archiviazione dei dati selezionati." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Se i dati risultano archivi" & _
            "ati il flag archiviato verrà tolto, altrimenti verrà applicato."
        SuperToolTip6.Items.Add(ToolTipTitleItem6)
        SuperToolTip6.Items.Add(ToolTipItem13)
        Me.BarButtonItem2.SuperTip = SuperToolTip6
        '
        'HotelDataEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(702, 426)
        Me.Controls.Add(Me.RoomsActLogGridControl)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HotelDataEditForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMDRApp - Modifica dati Hotel"
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoomsActLogBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoomsActLogGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewRoomsActLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArchiviatoCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DatabaseDataSet As SMDRApp.databaseDataSet
    Friend WithEvents RoomsActLogBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RoomsActLogTableAdapter As SMDRApp.databaseDataSetTableAdapters.RoomsActLogTableAdapter
    Friend WithEvents TableAdapterManager As SMDRApp.databaseDataSetTableAdapters.TableAdapterManager
    Friend WithEvents RoomsActLogGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewRoomsActLog As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colCheckIn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCheckOut As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colArchived As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ArchiviatoCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents btnEsci As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents deleteButtonEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents editButtonEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents insertButtonEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents toggleButtonEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblRoom As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents colExt As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
End Class
