<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckOutHistoryForm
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
        Dim SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, Nothing, True, True)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CheckOutHistoryForm))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.RuntimeDataSet = New SMDRApp.runtimeDataSet()
        Me.CheckOutsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CheckOutsGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridViewChekOuts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colBtnStampa = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StampaCheckOutButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colBtnDelete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DeleteCheckOutButtonEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRoom = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCheckIn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCheckOut = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DatabaseDataSet = New SMDRApp.databaseDataSet()
        Me.HotelDataTableAdapter = New SMDRApp.databaseDataSetTableAdapters.HotelDataTableAdapter()
        CType(Me.RuntimeDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckOutsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckOutsGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewChekOuts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StampaCheckOutButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteCheckOutButtonEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.CheckOutsGridControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckOutsGridControl.DataSource = Me.CheckOutsBindingSource
        Me.CheckOutsGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckOutsGridControl.Location = New System.Drawing.Point(0, 0)
        Me.CheckOutsGridControl.MainView = Me.GridViewChekOuts
        Me.CheckOutsGridControl.Name = "CheckOutsGridControl"
        Me.CheckOutsGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.DeleteCheckOutButtonEdit, Me.StampaCheckOutButtonEdit})
        Me.CheckOutsGridControl.Size = New System.Drawing.Size(761, 433)
        Me.CheckOutsGridControl.TabIndex = 6
        Me.CheckOutsGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewChekOuts})
        '
        'GridViewChekOuts
        '
        Me.GridViewChekOuts.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colBtnStampa, Me.colBtnDelete, Me.colID, Me.colRoom, Me.colCheckIn, Me.colCheckOut})
        Me.GridViewChekOuts.GridControl = Me.CheckOutsGridControl
        Me.GridViewChekOuts.Name = "GridViewChekOuts"
        Me.GridViewChekOuts.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridViewChekOuts.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridViewChekOuts.OptionsSelection.EnableAppearanceHideSelection = False
        Me.GridViewChekOuts.OptionsView.ShowGroupPanel = False
        Me.GridViewChekOuts.OptionsView.ShowIndicator = False
        Me.GridViewChekOuts.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colCheckOut, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colBtnStampa
        '
        Me.colBtnStampa.AppearanceHeader.Options.UseTextOptions = True
        Me.colBtnStampa.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBtnStampa.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colBtnStampa.Caption = "Stampa"
        Me.colBtnStampa.ColumnEdit = Me.StampaCheckOutButtonEdit
        Me.colBtnStampa.Name = "colBtnStampa"
        Me.colBtnStampa.Visible = True
        Me.colBtnStampa.VisibleIndex = 4
        Me.colBtnStampa.Width = 108
        '
        'StampaCheckOutButtonEdit
        '
        Me.StampaCheckOutButtonEdit.AutoHeight = False
        Me.StampaCheckOutButtonEdit.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.StampaCheckOutButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("StampaCheckOutButtonEdit.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "Stampa", Nothing, Nothing, True)})
        Me.StampaCheckOutButtonEdit.LookAndFeel.UseDefaultLookAndFeel = False
        Me.StampaCheckOutButtonEdit.Name = "StampaCheckOutButtonEdit"
        Me.StampaCheckOutButtonEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colBtnDelete
        '
        Me.colBtnDelete.AppearanceHeader.Options.UseTextOptions = True
        Me.colBtnDelete.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBtnDelete.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colBtnDelete.Caption = "Elimina"
        Me.colBtnDelete.ColumnEdit = Me.DeleteCheckOutButtonEdit
        Me.colBtnDelete.Name = "colBtnDelete"
        Me.colBtnDelete.Visible = True
        Me.colBtnDelete.VisibleIndex = 3
        Me.colBtnDelete.Width = 102
        '
        'DeleteCheckOutButtonEdit
        '
        Me.DeleteCheckOutButtonEdit.AutoHeight = False
        Me.DeleteCheckOutButtonEdit.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.DeleteCheckOutButtonEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("DeleteCheckOutButtonEdit.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, "Archivia", Nothing, Nothing, True)})
        Me.DeleteCheckOutButtonEdit.LookAndFeel.UseDefaultLookAndFeel = False
        Me.DeleteCheckOutButtonEdit.Name = "DeleteCheckOutButtonEdit"
        Me.DeleteCheckOutButtonEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colID
        '
        Me.colID.FieldName = "ID"
        Me.colID.Name = "colID"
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
        Me.colRoom.Visible = True
        Me.colRoom.VisibleIndex = 0
        Me.colRoom.Width = 94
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
        Me.colCheckIn.Visible = True
        Me.colCheckIn.VisibleIndex = 1
        Me.colCheckIn.Width = 156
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
        Me.colCheckOut.Visible = True
        Me.colCheckOut.VisibleIndex = 2
        Me.colCheckOut.Width = 299
        '
        'DatabaseDataSet
        '
        Me.DatabaseDataSet.DataSetName = "databaseDataSet"
        Me.DatabaseDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'HotelDataTableAdapter
        '
        Me.HotelDataTableAdapter.ClearBeforeFill = True
        '
        'CheckOutHistoryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(761, 433)
        Me.Controls.Add(Me.CheckOutsGridControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(530, 170)
        Me.Name = "CheckOutHistoryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMDRApp - Storico Check Out"
        CType(Me.RuntimeDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckOutsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckOutsGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewChekOuts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StampaCheckOutButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteCheckOutButtonEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RuntimeDataSet As SMDRApp.runtimeDataSet
    Friend WithEvents CheckOutsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CheckOutsGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewChekOuts As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colBtnStampa As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StampaCheckOutButtonEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colBtnDelete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DeleteCheckOutButtonEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRoom As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCheckIn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCheckOut As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DatabaseDataSet As SMDRApp.databaseDataSet
    Friend WithEvents HotelDataTableAdapter As SMDRApp.databaseDataSetTableAdapters.HotelDataTableAdapter
End Class
