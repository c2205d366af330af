' Declares a Windows Forms window built from DevExpress controls. Rooms appear as cards in two
' layout-view grids, and check-outs and alerts appear in two grid views, each grid fed through its
' own BindingSource. Around them sit a ribbon of buttons, a rooms context menu, a status strip and
' three wait picture boxes. The constructor must run InitializeComponent before anything touches
' the WithEvents fields, and Dispose releases the component container before the base form. A few
' private fields hold per-form state: a nullable integer, two lock objects, a list of Short values
' and a status-strip flag.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.Utils

Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraBars
Imports System.Data.SqlServerCe


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ModHotelForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws,
        ' so the form's own handle and child controls are still released.
        Try
            ' disposing is False on the finalizer path, where other managed objects may already be
            ' gone, so the container is touched only on an explicit Dispose; components stays
            ' Nothing when no component needed a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events, and assigning
    ''' a new instance to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents RoomsGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents RoomsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CheckOutsGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents CheckOutsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GridViewChekOuts As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutViewRooms As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents colCamera As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colStato As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colStatoSveglia As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colOra As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colIDSveglia As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colImg As DevExpress.XtraGrid.Columns.LayoutViewColumn
    ''' <summary>
    ''' Image collections hold indexed images that editors and columns can pick by index.
    ''' </summary>
    Friend WithEvents SvegliaImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents StatoImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents colBtnStampa As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' Repository items are editor templates shared by every cell of the column they are assigned
    ''' to, and the grid creates the in-place editor from them on demand. A button click therefore
    ''' comes through the grid's focused row, not through a per-row editor object.
    ''' </summary>
    Friend WithEvents StampaCheckOutButtonEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colBtnArchivia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ArchiviaCheckOutButtonEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRoom As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCheckIn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCheckOut As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ImgStatoImageComboBox As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents ImgSvegliaImageComboBox As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents ImgRecordCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents ArchiviaSvegliaButtonEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents StatusImageList As System.Windows.Forms.ImageList
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents AlertsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AlertsGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAlerts As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colID1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDateTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExt As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRefID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colArchiviaAlerts As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ArchiviaAlertsButtonEdit As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents AlertsImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents colGravity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GravityImageComboBox As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    ''' <summary>
    ''' Each of the three grids (rooms, check-outs, alerts) has its own PictureBox, so each grid can
    ''' show its own wait indicator.
    ''' </summary>
    Friend WithEvents waitGifRooms As System.Windows.Forms.PictureBox
    Friend WithEvents waitGifCheckOuts As System.Windows.Forms.PictureBox
    Friend WithEvents waitGifAlerts As System.Windows.Forms.PictureBox
    Friend WithEvents btnArchiviaSveglia As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents btnArchiviaSvegliaCamera As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnEditData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colCheckIn1 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents btnStoricoCheckOut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnMaintenance As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnEsci As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RoomsContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ImpostaCameraProntaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A second rooms grid with its own LayoutView. It is declared with only two columns of its own
    ''' (colStato1 and colCamera1), apart from RoomsGridControl and LayoutViewRooms.
    ''' </summary>
    Friend WithEvents RoomsLightGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutViewRoomsLight As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents colStato1 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents colCamera1 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    ''' <summary>
    ''' LayoutViewField objects are the slots in a card's layout where LayoutView columns are
    ''' placed, so each column shows on a card through its field.
    ''' </summary>
    Friend WithEvents layoutViewField_colCamera As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_colStato As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_colStatoSveglia As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_colOra As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_colIDSveglia As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_colCheckIn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
    Friend WithEvents StatoImageCollection24 As DevExpress.Utils.ImageCollection
    Friend WithEvents layoutViewField_colStato1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_colCamera1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewTemplateCard As DevExpress.XtraGrid.Views.Layout.LayoutViewCard

    ''' <summary>
    ''' Holds a HotelDataForm instance and stays Nothing until it is assigned.
    ''' </summary>
    Private hotelDataFrm As HotelDataForm


#Region "Form's events"

    ''' <summary>
    ''' Any setup added here must follow InitializeComponent, because the designer fields are
    ''' Nothing until that call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        '
        ' The InitializeComponent() call is required for Windows Forms designer support.
        '
        '
        ' Add any initialization after the InitializeComponent() call.
        '

    End Sub

    ''' <summary>
    ''' Other objects can subscribe to these load notifications. RaiseEvent with no subscribers does
    ''' nothing, so raising them is harmless when nobody listens.
    ''' </summary>
    Public Event AlertsLoaded As AlertsLoadedEventHandler
    Public Event EventsLoaded As EventsLoadedEventHandler

    ''' <summary>
    ''' Nullable, so "no value" (Nothing) stays distinct from 0; it starts unset.
    ''' </summary>
    Private WhitSveglia As Integer? = Nothing
    ''' <summary>
    ''' Declared with Dim and no As clause, so both fields are typed Object and are private to the
    ''' class. Each form instance gets its own new Object, usable as a SyncLock target that code
    ''' outside the class cannot reach.
    ''' </summary>
    Dim lockGridRooms = New Object
    Dim lockItemSveglie = New Object
    ''' <summary>
    ''' Starts empty for each form; List(Of Short) accepts duplicates and keeps insertion order.
    ''' </summary>
    Dim MultiStr As New List(Of Short)

    ''' <summary>
    ''' Defaults to True, so status-strip updates stay on until something clears this flag.
    ''' </summary>
    Private updateStatusStrip As Boolean = True

#End Region

End Class
