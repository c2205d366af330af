' Defines the main window's designer controls (ribbon, call grid and columns, filter editors,
' status strip and export dialog) and the per-instance and Shared state used for call searches.
' The constructor runs in a fixed order: build the controls, make sure the per-user folder under
' LocalApplicationData exists, then locate config.xml. If that file is missing, it either moves a
' copy from the startup folder or asks the user to fill in a modal ConfigurationForm. Only then
' does it open the database and read the debug flag. Dispose releases the designer container
' before handing off to the base form.
Imports SMDRApp.databaseDataSetTableAdapters
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer container for non-visual components; Dispose releases everything it holds when
    ''' disposing is True.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Grid1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDateTime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExt As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCO As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDialNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDuration As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colType1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colType2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTR As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Type1IconCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents colTipoChiamata As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTrasf As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents butAggiornaChiamate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents dataDa As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents DataA As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BarButtonGroup2 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BackstageViewControl1 As DevExpress.XtraBars.Ribbon.BackstageViewControl
    Friend WithEvents BackstageViewClientControl1 As DevExpress.XtraBars.Ribbon.BackstageViewClientControl
    Friend WithEvents BackstageViewTabItem1 As DevExpress.XtraBars.Ribbon.BackstageViewTabItem
    Friend WithEvents checkEntranti As DevExpress.XtraBars.BarEditItem
    Friend WithEvents checkUscenti As DevExpress.XtraBars.BarEditItem
    Friend WithEvents checkPerse As DevExpress.XtraBars.BarEditItem
    Friend WithEvents checkSconosciute As DevExpress.XtraBars.BarEditItem
    Friend WithEvents checkUrbane As DevExpress.XtraBars.BarEditItem
    Friend WithEvents checkInterurbane As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckEdit7 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents checkInternazionali As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckEdit8 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents checkCellulari As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckEdit9 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents checkAltre As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckEdit10 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents txtRicercaNumero As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSearchControl1 As DevExpress.XtraEditors.Repository.RepositoryItemSearchControl
    Friend WithEvents RibbonPageGroup5 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents listRicercaInterno As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckedComboBoxEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents butApplicaFiltro As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents butRimuoviFiltro As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnReport As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnDettaglioChiamate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnGraficoDistribuzionechiamate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents colACCCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents butConfigurazione As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusImageList As System.Windows.Forms.ImageList
    Friend WithEvents ExtensionsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ExtensionsTableAdapter As SMDRApp.databaseDataSetTableAdapters.ExtensionsTableAdapter
    Friend WithEvents RepositoryItemTimeEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarInfo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents updateCallsIconCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents butModHotel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup10 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPage3 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup11 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SaveFileDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents butExportCsv As DevExpress.XtraBars.BarButtonItem

    Private Shared vSharedText1 As String
    Private Shared vSharedText2 As String
    Private Shared vSharedText3 As String

    Dim vShowBusyPanel As Boolean = True


    ''' <summary>
    ''' Current search criteria, each starting empty, Nothing or False, except
    ''' vCurrentRicercaCheck2, which starts True.
    ''' </summary>
    Dim vCurrentRicercaUscenti As String = Nothing
    Dim vCurrentRicercaNumero As Boolean = False
    Dim vCurrentRicercaDateInizio As Nullable(Of Date) = Nothing
    Dim vCurrentRicercaDateFine As Nullable(Of Date) = Nothing
    Dim vCurrentRicercaCheck As Boolean = False
    Dim vCurrentRicercaCheck1 As Boolean = False
    Dim vCurrentRicercaCheck2 As Boolean = True

    Private Shared vElencoArgs As String

    ''' <summary>
    ''' A System.Threading.Timer runs its callback on a thread-pool thread, not the UI thread, so
    ''' code it calls must marshal any work on controls back to the form.
    ''' </summary>
    Dim UpdCallsTimer As Threading.Timer

    Dim vThreadSender As Object = New Object()

    Dim vLastACCCode As Integer = 0
    Dim ar As DevExpress.XtraPrinting.PrintableComponentLink

    ''' <summary>
    ''' Shared, so one value serves every Main instance; Nothing means no value has been stored yet.
    ''' </summary>
    Private Shared LastID As Integer? = Nothing

    Private Shared StartThreadCalls As Boolean = False

    ''' <summary>
    ''' Starts as True and is only replaced at the end of the constructor, after InitDatabase.
    ''' </summary>
    Private Shared vIsDebugMode As Boolean = True

    ''' <summary>
    ''' Shared nullable values that stay Nothing until some code assigns them.
    ''' </summary>
    Private Shared vConfigRivId As Nullable(Of Integer) = Nothing
    Private Shared prgId As Nullable(Of Long) = Nothing

    ''' <summary>
    ''' Makes sure the per-user folder and config file exist before InitDatabase runs. A missing
    ''' folder that cannot be created ends the process here.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' The same folder path is built by string concatenation here, on the CreateDirectory line
        ' and in the _configPath assignment, so a change to the folder must be made in all three
        ' places to stay consistent.
        If IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Lansavo\SMDRApp") = False Then
            Try
                ' CreateDirectory also creates any missing parent folders, so one call covers both
                ' path levels.
                IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Lansavo\SMDRApp")
            Catch ex As Exception
                ' After this message the End statement stops the process at once, so InitDatabase
                ' never runs without the folder.
                MessageBox.Show("Si è verificato un problema con i permessi di scrittura sul disco. Contattare il supporto tecnico.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End Try
        End If
        ' _configPath is Shared, so this path is what every instance and Shared member sees. It is
        ' empty until the first Main is constructed.
        _configPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Lansavo\SMDRApp\config.xml"

        ' When config.xml already exists in the per-user folder, this block is skipped and control
        ' goes straight to InitDatabase.
        If File.Exists(_configPath) = False Then
            Dim vDefaultExePath As String = Application.StartupPath
            ' A config.xml left next to the executable is moved into the per-user folder instead
            ' of prompting the user.
            If File.Exists(vDefaultExePath & "\config.xml") Then
                Try
                    ' Copy does not overwrite, but the check above has already shown the
                    ' destination is absent. If Copy throws, Delete is skipped and the
                    ' startup-folder file stays where it is.
                    File.Copy(vDefaultExePath & "\config.xml", Main._configPath)
                    File.Delete(vDefaultExePath & "\config.xml")
                Catch ex As Exception

                End Try
                ' The jump skips the prompt below. It happens even when Copy or Delete threw,
                ' since the empty Catch swallows the exception, so InitDatabase runs whether or
                ' not the move succeeded.
                GoTo finelabel
            End If
            ' Reached only when neither location has config.xml; the user must enter settings
            ' before the database is opened.
            MessageBox.Show("Impostazioni di configurazione mancanti. Immettere i dati e salvare.", "", MessageBoxButtons.OK)
            ' Reuses an existing configurationForm if one is already set; otherwise a new one is
            ' created with the current _rivId.
            If Me.configurationForm Is Nothing Then Me.configurationForm = New ConfigurationForm(_rivId)
            ' ShowDialog blocks until the form closes, so RIVID is read only after the user has
            ' finished with it.
            Me.configurationForm.ShowDialog()
            Me._rivId = Me.configurationForm.RIVID
            ' Clearing the reference means the If above will build a fresh form the next time one
            ' is needed.
            Me.configurationForm = Nothing
        End If
' Both the migration path and the prompt path meet here, so InitDatabase always runs after the
' config step.
finelabel:
        InitDatabase()
        ' vIsDebugMode keeps its initial True until this line. Anything that reads it during
        ' InitDatabase sees True, whatever IsDebugEnabled later returns.
        vIsDebugMode = UtilityFunctions.IsDebugEnabled()
    End Sub

    ''' <summary>
    ''' Tells the debugger to step over this method as non-user code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure MyBase.Dispose runs even if disposing the components throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
