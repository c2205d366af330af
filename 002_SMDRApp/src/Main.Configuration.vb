Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports System.Management
Imports System.ComponentModel
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports Forms = System.Windows.Forms

Partial Public Class Main
    Inherits Forms.Form

    ''' <summary>
    ''' Builds the custom-report submenu from the Reports\Custom folder, creates the refresh timer
    ''' and loads the calls once.
    ''' </summary>
    Private Sub Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        StatusLabel.Text = "..."

        ' Charger le menu des reports personnalisés
        If Directory.Exists(Application.StartupPath & "\Reports" & "\Custom" & "\") Then
            Dim INFODirectory As DirectoryInfo = New DirectoryInfo(Application.StartupPath & "\Reports" & "\Custom" & "\")
            Dim repList As FileInfo() = INFODirectory.GetFiles("*.repx")
            ' The "Personalizzati" submenu is created only for the first report that passes the
            ' name filter, so an empty folder, or one holding only the default layouts, adds no
            ' submenu.
            Dim first As Boolean = False
            For Each file As FileInfo In repList
                ' The three default layout names are left out of the custom list; the statistics
                ' button, for example, already looks for ReportStatistiche.repx in this folder.
                If (file.Name <> "ReportDettChiamate.repx" And file.Name <> "ReportStatistiche.repx" And file.Name <> "ReportCheckOut.repx") Then
                    Dim submenu As DevExpress.XtraBars.BarSubItem
                    If Not first Then
                        first = True
                        submenu = New BarSubItem()
                        submenu.Name = "custBut"
                        submenu.Caption = "Personalizzati"
                        btnReport.AddItem(submenu)
                    End If

                    Dim bbut As DevExpress.XtraBars.BarButtonItem = New BarButtonItem()
                    ' Drops the 5-character ".repx" suffix, so "Mensile.repx" becomes the caption
                    ' "Mensile"; _def_rep_click appends ".repx" to the caption to find the file
                    ' again, so the caption is the file key.
                    bbut.Caption = file.Name.Substring(0, file.Name.Length - 5)
                    AddHandler bbut.ItemClick, AddressOf Me._def_rep_click
                    ' Each button, including the first, reaches the submenu by the name custBut in
                    ' RibbonControl1.Items, so this lookup must match the Name set when the
                    ' submenu was created.
                    submenu = RibbonControl1.Items("custBut")
                    submenu.AddItem(bbut)
                End If
            Next
        End If
        Dim cb As New System.Threading.TimerCallback(AddressOf Me.Timer_Tick)
        ' Timeout.Infinite as both due time and period creates the timer stopped, so Timer_Tick
        ' does not run until the timer is changed.
        Me.UpdCallsTimer = New System.Threading.Timer(cb, Nothing, Threading.Timeout.Infinite, Threading.Timeout.Infinite)

        Me.UpdateCalls()

    End Sub

    Private Sub _def_rep_click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The caption plus ".repx" names the file in Reports\Custom, so the caption "Mensile"
            ' opens Reports\Custom\Mensile.repx; a missing or invalid file throws and the message
            ' is shown.
            Dim repName As Object = e.Link.Caption & ".repx"
            Dim reportPath As String = Application.StartupPath & "\Reports" & "\Custom" & "\" & repName
            Dim report As XtraReport = XtraReport.FromFile(reportPath, True)
            ' Passing True fills the TipoChiamate and TipoChiamate2 count tables as well as the
            ' visible calls, so a custom layout may bind to any of them.
            report.DataSource = Me.getDataSetForReport(Me.GridView1, True)
            Using printTool As ReportPrintTool = New ReportPrintTool(report)
                printTool.ShowRibbonPreviewDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The default cursor comes back whether the report opened or failed.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub ResetConnection()

    End Sub

    ' Maschera i numeri di telefono nel dataset prima di stamparlo
    Private Sub MaskDialNumbers()
        ' Rewrites the rows of DatabaseDataSet.Calls in place: the last three characters become
        ' XXX, so "0612345678" turns into "0612345XXX". Values of three characters or fewer,
        ' Nothing, DBNull and "Non Visibile" are left as they are, and masking an already masked
        ' value gives the same text.
        For Each row As DataRow In DatabaseDataSet.Calls.Rows
            If Not row("DialNumber") Is Nothing AndAlso Not IsDBNull(row("DialNumber")) Then
                If row("DialNumber") <> "Non Visibile" Then
                    If row("DialNumber").ToString.Length > 3 Then
                        Dim tmp As String = row("DialNumber")
                        tmp = tmp.Substring(0, tmp.Length - 3)
                        tmp = tmp & "XXX"
                        row("DialNumber") = tmp
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Set to True by CheckModHotel when A.CFM.VerifyMd5Hash accepts FMask; being Shared, ModHotel
    ''' can be read without a Main instance.
    ''' </summary>
    Private Shared _modHotel As Boolean
    Public Shared ReadOnly Property ModHotel As Boolean
        Get
            Return _modHotel
        End Get
    End Property
    Private _modHotelForm As ModHotelForm
    Public ReadOnly Property ModHotelForm As ModHotelForm
        Get
            Return _modHotelForm
        End Get
    End Property

    ''' <summary>
    ''' The Shared configuration fields below are filled by ReadConfiguration from the first row of
    ''' the configuration table in the XML file at _configPath.
    ''' </summary>
    Private Shared _configPath As String
    Public Shared ReadOnly Property configPath As String
        Get
            Return Main._configPath
        End Get
    End Property
    Private Shared _dbPath As String
    Public Shared ReadOnly Property DB_PATH As String
        Get
            Return Main._dbPath
        End Get
    End Property
    Private Shared _serverIp As String
    Public Shared ReadOnly Property SERVERIP As String
        Get
            Return Main._serverIp
        End Get
    End Property
    ''' <summary>
    ''' The port is kept as the text read from the file; HotelCommands passes it, with SERVERIP, to
    ''' CSC.SendCommands.
    ''' </summary>
    Private Shared _serverPort As String
    Public Shared ReadOnly Property SERVERPORT As String
        Get
            Return Main._serverPort
        End Get
    End Property
    ''' <summary>
    ''' STATUS_CONN exposes this integer as text through CStr.
    ''' </summary>
    Private Shared _statusConn As Integer
    Public Shared ReadOnly Property STATUS_CONN As String
        Get
            Return CStr(Main._statusConn)
        End Get
    End Property
    Private Shared _privacyMask As Boolean
    Public Shared ReadOnly Property PRIVACYMASK As Boolean
        Get
            Return _privacyMask
        End Get
    End Property
    ''' <summary>
    ''' Holds the last hotel-data timestamp; Nothing means none has been stored yet, and any code
    ''' may set it through LastHTS.
    ''' </summary>
    Private Shared _lastHts As Long?
    Public Shared Property LastHTS As Long?
        Get
            Return Main._lastHts
        End Get
        Set(value As Long?)
            Main._lastHts = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing when the RivID value in the configuration is empty; it is also the value handed to
    ''' ConfigurationForm and read back from it.
    ''' </summary>
    Private _rivId As Integer?
    Private Shared _fMask As String
    ''' <summary>
    ''' Read from the optional AutoOpenMH column; it keeps its previous value when the column is
    ''' absent.
    ''' </summary>
    Private Shared _autoOpenMH As Boolean

    ''' <summary>
    ''' A readable configuration leads to a database check, then CheckModHotel and LoadExtensions,
    ''' and any failure along the way ends the program with End. LoadExtensions needs _dbPath, so
    ''' ReadConfiguration must succeed first.
    ''' </summary>
    Private Sub InitDatabase()

        ' Se è presente lo file di configurazione carica il database
        If ReadConfiguration() Then
            ' Se non è possibile aprire il file DB presente
            If Not A.CFM.CheckDatabase(Main._dbPath, False) Then
                MessageBox.Show("Impossibile aprire il file di database " & _dbPath & ".", "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Si forza l'impostazione del DB
                If ConfigurationForm Is Nothing Then
                    ' An existing ConfigurationForm is reused; it is cleared after the dialog, so
                    ' a later call builds a new one.
                    ConfigurationForm = New ConfigurationForm(_rivId)
                End If
                ConfigurationForm.ShowDialog()
                ' The RivID chosen in the dialog is kept, then the configuration is read again so
                ' that the new database path is checked, this time with True as the second
                ' argument.
                _rivId = ConfigurationForm.RIVID
                ConfigurationForm = Nothing
                If ReadConfiguration() Then
                    If Not A.CFM.CheckDatabase(Main._dbPath, True) Then
                        End
                    End If
                Else
                    MessageBox.Show("Impossibile leggere il file di configurazione", "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End If
            End If
            CheckModHotel()
            LoadExtensions()


        Else
            MessageBox.Show("Impossibile leggere il file di configurazione", "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The unreadable file is deleted, with a failed delete ignored, before the program
            ' ends.
            If File.Exists(Main._configPath) Then
                Try
                    File.Delete(Main._configPath)
                Catch ex As Exception

                End Try
            End If

            End
        End If
    End Sub


    Private Sub LoadExtensions()

        ' The path is wrapped in double quotes inside the connection string, and the same string
        ' goes to the settings and to both table adapters, so calls and extensions come from one
        ' file.
        connString = "Data Source=""" & _dbPath & """;Persist Security Info=False"
        My.MySettings.Default("ConnectionString") = connString
        CallsTableAdapter.Connection.ConnectionString = My.Settings.ConnectionString
        ExtensionsTableAdapter.Connection.ConnectionString = My.Settings.ConnectionString
        Dim ExtensionDatable As DataTable

        Try
            ExtensionDatable = ExtensionsTableAdapter.GetExtList()
            RepositoryItemCheckedComboBoxEdit1.Items.Clear()

            ' Each extension is added checked and appended with ", ": extensions 101 and 102 give
            ' "101, 102, ", trimmed to "101, 102". With no rows the text stays empty and the
            ' length check leaves the filter box untouched.
            Dim ExtensionList As String = ""
            For Each row As DataRow In ExtensionDatable.Rows
                RepositoryItemCheckedComboBoxEdit1.Items.Add(row("Ext"), True)
                ExtensionList &= row("Ext") & ", "
            Next
            If ExtensionList.Length > 1 Then
                listRicercaInterno.EditValue = ExtensionList.Substring(0, ExtensionList.Length - 2)
            End If
        Catch ex As Exception
            ' Any failure reading the extensions shows the message and ends the program.
            MessageBox.Show(ex.Message, "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when the file is missing or any step of the read fails, such as a missing
    ''' Database, ServerIP, ServerPort or RivID column or a RivID that CInt cannot convert. Fields
    ''' assigned before the failure keep their new values.
    ''' </summary>
    Private Function ReadConfiguration() As Boolean
        If Not File.Exists(Main._configPath) Then
            Return False
        Else
            Try
                Dim configDataSet As New DataSet
                configDataSet.ReadXml(Main._configPath)
                _dbPath = configDataSet.Tables("configuration").Rows(0)("Database")
                _serverIp = configDataSet.Tables("configuration").Rows(0)("ServerIP")
                _serverPort = configDataSet.Tables("configuration").Rows(0)("ServerPort")
                Dim tmpRivid As String = configDataSet.Tables("configuration").Rows(0)("RivID")
                ' In VB a String compared with Nothing is also equal when it is empty, so an empty
                ' RivID gives Nothing.
                If tmpRivid = Nothing Then
                    _rivId = Nothing
                Else
                    _rivId = CInt(tmpRivid)
                End If
                If configDataSet.Tables("configuration").Columns.Contains("FMask") Then
                    Dim tmpFMask As String = configDataSet.Tables("configuration").Rows(0)("FMask")
                    ' An empty FMask becomes Nothing, which leaves CheckModHotel with nothing to
                    ' check.
                    If tmpFMask = Nothing Then
                        _fMask = Nothing
                    Else
                        _fMask = tmpFMask
                    End If
                Else
                    _fMask = Nothing
                End If

                ' CheckModHotel runs here as soon as FMask is known, and again from InitDatabase
                ' once the database has been checked.
                If (Not _fMask Is Nothing) Then
                    CheckModHotel()
                End If

                If configDataSet.Tables("configuration").Columns.Contains("AutoOpenMH") Then
                    _autoOpenMH = configDataSet.Tables("configuration").Rows(0)("AutoOpenMH")
                End If
                Return True
            Catch ex As Exception

                Return False
            End Try


        End If
    End Function

    ''' <summary>
    ''' Does nothing when FMask is Nothing. Otherwise the machine id followed by MODHOTELENABLED, an
    ''' MD5 instance and FMask go to A.CFM.VerifyMd5Hash, and a match sets ModHotel and enables the
    ''' hotel button.
    ''' </summary>
    Private Sub CheckModHotel()

        If (Not _fMask Is Nothing) Then
            Dim md5Hash As MD5 = MD5.Create()
            Dim tmp1 As String = A.CFM.GetMachineId() & "MODHOTELENABLED"

            If A.CFM.VerifyMd5Hash(md5Hash, tmp1, _fMask) Then
                _modHotel = True
            End If
            If _modHotel Then
                butModHotel.Enabled = True
            Else
                ' Without a match, any open hotel window is closed and released, errors from Close
                ' are ignored, and the button is disabled.
                If _modHotelForm Is Nothing Then
                Else
                    Try
                        _modHotelForm.Close()
                        _modHotelForm = Nothing
                    Catch ex As Exception

                    End Try
                End If
                butModHotel.Enabled = False
            End If
        End If
    End Sub
#Region "Controlli"


    Friend WithEvents BarButtonItem21 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem22 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumn12 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItem23 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DetCallsRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents VisualizzazioneChiamateRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonStatusBar1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents InRepositoryItemTimeEdit As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit
    Friend WithEvents BarEditItem3 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SetupRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents ImpostazioniPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents BarButtonItem24 As DevExpress.XtraBars.BarButtonItem


#End Region


End Class
