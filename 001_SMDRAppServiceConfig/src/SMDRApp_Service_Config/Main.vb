' Runs the main window of the configuration utility for the SMDRAppSvc service. On load it makes
' sure config.xml exists and parses into the shared ServerSettings, creates a zeroed costplan.xml
' if one is missing, and binds a ServiceController to the service on the configured machine; if
' the configuration or the service lookup still fails after one pass through the ConfServ dialog,
' the process ends. It then reads stored keys from license.xml and starts asynchronous validation
' of the main and hotel-module licenses, whose ValidationCompleted events publish results in
' shared fields that other forms read. A three-second timer polls the service to drive the
' start/stop buttons and the PBX connection indicator, while the shared restartService runs a
' stop-then-start cycle on a background thread serialized by a shared lock.
Imports System.ServiceProcess
Imports System.IO
Imports System.Xml
Imports System.Threading
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports Licensing.Net
Imports App.ConnectionCheck

Namespace SMDRApp_Service_Config
Public Class Main

    ''' <summary>
    ''' Delegate shapes passed to Control.Invoke, so that validation callbacks can update labels and
    ''' buttons on the thread that owns the form.
    ''' </summary>
    Private Delegate Sub StatusTextHandler(ByVal newText As String)
    Private Delegate Sub EnableHandler()

    ''' <summary>
    ''' Shared so that the shared restart helpers and isServiceRunning can reach it. It is assigned
    ''' in Main_Load and stays Nothing if the constructor threw.
    ''' </summary>
    Public Shared SMDRService As ServiceController
    ''' <summary>
    ''' Dialog fields are created on demand, then disposed and reset to Nothing after each
    ''' ShowDialog, so every click opens a fresh form.
    ''' </summary>
    Private ConfServ As ConfServ
    Private ConfCosts As ConfCosts
    Private ConfHotel As ConfHotel

    Private LicenseForm As LicenseForm
    ''' <summary>
    ''' Shared license state, overwritten by LicenseValidationHandler_ValidationCompleted. Until
    ''' that event fires, the defaults describe an unregistered, invalid license.
    ''' </summary>
    Public Shared RegistrationStatus As String = "Non registrato"
    Public Shared isLicenseValid As Boolean = False
    Public Shared isLicenseTrial As Boolean = False
    Public Shared LicenseStatus As String = ""
    Public Shared licenseExpirationDate As DateTime = DateTime.MinValue
    Public Shared LicenseKey As String = ""
    Public Shared ActivationKey As String = ""
    Public Shared ActivationHardwareId As String = ""
    ''' <summary>
    ''' When validation reports clock manipulation, the completion handler forces the license
    ''' invalid whatever the other results say.
    ''' </summary>
    Public Shared clockManipulation As Boolean = False

    ''' <summary>
    ''' Set only by the hotel-module validation result and read in btnRegister_Click to decide
    ''' whether the hotel button is enabled.
    ''' </summary>
    Public Shared ModHotelEnabled As Boolean = False
    ''' <summary>
    ''' Nothing means license.xml held no hotel key, and ActivateModHotelLicense then skips hotel
    ''' validation entirely.
    ''' </summary>
    Public Shared ModHotelLicenseKey As String = Nothing
    Public Shared ModHotelActivationKey As String = Nothing

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind ValidationCompleted; assigning a new
    ''' handler object moves the subscription to that object.
    ''' </summary>
    Private WithEvents _LicenseValidationHandler As LicenseValidationHandler
    Private WithEvents _ModHotelLicenseValidationHandler As LicenseValidationHandler

    ''' <summary>
    ''' License key layout handed to the main validator: key encoding and grouping, the data fields
    ''' with their sizes and offsets, and the signature settings used to verify the key.
    ''' </summary>
    Private Shared ReadOnly mainLicenseTemplateXml As String = "<?xml version='1.0' encoding='utf-8'?>" & _
            "<LicenseTemplate version='3'>" & _
            "<LicenseKey encoding='BASE32X' characterGroups='5' charactersPerGroup='5' groupSeparator='-' header='' footer=''>" & _
            "<Data>" & _
            "<DataFields>" & _
            "<Field name='ProductId' type='Integer' size='2' offset='0' />" & _
            "<Field name='ExpirationDate' type='Date14' size='14' offset='2' />" & _
            "<Field name='CodRivenditore' type='Integer' size='4' offset='16' />" & _
            "<Field name='FeaturesMask' type='Integer' size='3' offset='20' />" & _
            "</DataFields>" & _
            "<ValidationFields />" & _
            "</Data>" & _
            "<Signature size='102'>" & _
            "<SignaturePublicKey>ABMDCgAICdv8Y6GSkAKSAJr3VjzrEdHlATW7CDf6UWx5nwE=</SignaturePublicKey>" & _
            "<SigningServiceUrl>http://licensing.example/activations/</SigningServiceUrl>" & _
            "<SigningServiceTemplateId>1</SigningServiceTemplateId>" & _
            "</Signature>" & _
            "</LicenseKey>" & _
            "<Properties>" & _
            "<Trial>" & _
            "<TrialLicenseKey>TRIAL_LICENSE_KEY_1</TrialLicenseKey>" & _
            "</Trial>" & _
            "<UserInterface onlineRegistrationEnabled='1' offlineRegistrationEnabled='0' />" & _
            "</Properties>" & _
            "</LicenseTemplate>"

    ''' <summary>
    ''' Template for the hotel module. Its Trial section is empty, and ActivateModHotelLicense
    ''' passes Nothing instead of a trial code list.
    ''' </summary>
    Private Shared ReadOnly modHotelLicenseTemplateXml As String = "<?xml version='1.0' encoding='utf-8'?>" & _
            "<LicenseTemplate version='3'>" & _
            "<LicenseKey encoding='BASE32X' characterGroups='5' charactersPerGroup='5' groupSeparator='-' header='' footer=''>" & _
            "<Data>" & _
            "<DataFields>" & _
            "<Field name='ExpirationDate' type='Date14' size='14' offset='8' />" & _
            "<Field name='ProductId' type='Integer' size='8' offset='0' />" & _
            "</DataFields>" & _
            "<ValidationFields />" & _
            "</Data>" & _
            "<Signature size='103'>" & _
            "<SignaturePublicKey>AGMHCgAIfn6yWs+FIMiSAKiwUh3YiSmrpojiMWFbSqNrXgE=</SignaturePublicKey>" & _
            "<SigningServiceUrl>http://licensing.example/activations/</SigningServiceUrl>" & _
            "<SigningServiceTemplateId>100</SigningServiceTemplateId>" & _
            "</Signature>" & _
            "</LicenseKey>" & _
            "<Properties>" & _
            "<Trial>" & _
            "</Trial>" & _
            "<UserInterface onlineRegistrationEnabled='1' offlineRegistrationEnabled='1' />" & _
            "</Properties>" & _
            "</LicenseTemplate>"

    ''' <summary>
    ''' Trial codes supplied to the main validator alongside the main template.
    ''' </summary>
    Private Shared ReadOnly trialCodeList As String() = New String() {"TRIAL_LICENSE_KEY_1",
                                 "TRIAL_LICENSE_KEY_2", _
                                 "TRIAL_LICENSE_KEY_3"}

    ''' <summary>
    ''' Lock taken by ServiceCycleRestart, so overlapping restartService calls run their stop/start
    ''' cycles one after another instead of interleaving commands.
    ''' </summary>
    Private Shared syncBlocker As New Object

    ''' <summary>
    ''' RegisterButton stays disabled until ShowLicenseStatus runs after main validation, so the
    ''' license dialog cannot open before a status is known.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim currentDomain As AppDomain = AppDomain.CurrentDomain
        RegisterButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Read-only shared accessors that expose the templates and trial codes without allowing
    ''' reassignment.
    ''' </summary>
    Public Shared ReadOnly Property mainLicenseTemplate() As String
        Get
            Return mainLicenseTemplateXml
        End Get
    End Property

    Public Shared ReadOnly Property modHotelLicenseTemplate() As String
        Get
            Return modHotelLicenseTemplateXml
        End Get
    End Property

    Public Shared ReadOnly Property trialCodes() As String()
        Get
            Return trialCodeList
        End Get
    End Property


    ''' <summary>
    ''' Order matters here: the configuration must parse first because ServerSettings.Prefix names
    ''' the machine for the ServiceController, and license.xml must be read before either validation
    ''' starts because the validators are built from the keys it fills. ServiceStatus runs once
    ''' before the timer so the labels are correct immediately.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim prgName As String
        Me.Text = "SMDRApp - Utility di configurazione (v. " & _
                    System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major & "." & _
                    System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor & "." & _
                    System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build & ")"


        prgName = Application.StartupPath

        ' A missing file only opens the dialog; whether the result is usable is decided by the
        ' checkConfiguration call that follows.
        If Not File.Exists(prgName & "\config.xml") Then
            MessageBox.Show("Il file di configurazione non è presente. Compilare tutti i campi richiesti e salvare la configurazione.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If ConfServ Is Nothing Then ConfServ = New ConfServ
            ConfServ.ShowDialog()
            ConfServ.Dispose()
            ConfServ = Nothing
        End If

        ' Two chances: the first failure opens ConfServ once, and a second failure ends the
        ' process with End, which skips the form's normal closing events.
        If Not checkConfiguration() Then
            MessageBox.Show("Il file di configurazione non è correttamente configurato. Inserire i dati richiesti e salvare la configurazione.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If ConfServ Is Nothing Then ConfServ = New ConfServ
            ConfServ.ShowDialog()
            ConfServ.Dispose()
            ConfServ = Nothing
            If Not checkConfiguration() Then
                MessageBox.Show("Il file di configurazione non è correttamente configurato. Il programma verrà chiuso.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            End If
        End If

        ' costplan.xml is only created when absent, so an existing cost plan is never overwritten
        ' here.
        If Not File.Exists(prgName & "\costplan.xml") Then
            ResetCostPlan()
        End If

        Try
            ' Constructor errors are shown and swallowed, leaving SMDRService Nothing or
            ' unchanged; IsServiceFound below catches both cases.
            SMDRService = New ServiceController("SMDRAppSvc", ServerSettings.Prefix)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Same two-chance pattern. The controller is rebuilt from ServerSettings.Prefix as it
        ' stands after the dialog closes; checkConfiguration is not rerun here.
        If Not IsServiceFound() Then
            MessageBox.Show("Errore durante l'individuazione del servizio.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If ConfServ Is Nothing Then ConfServ = New ConfServ
            ConfServ.ShowDialog()
            ConfServ.Dispose()
            ConfServ = Nothing
            Try
                SMDRService = New ServiceController("SMDRAppSvc", ServerSettings.Prefix)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            If Not IsServiceFound() Then
                MessageBox.Show("Errore durante l'individuazione del servizio. Il programma verrà chiuso.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        End If

        ' Poll every 3000 ms; each tick calls ServiceStatus.
        RefreshTimer.Interval = 3000
        RefreshTimer.Enabled = True

        ' LoadLicenseInfo must precede both validations, since they read LicenseKey,
        ' ActivationKey, ActivationHardwareId and the hotel keys it fills.
        LoadLicenseInfo()
        LoadRegistrationInfo()
        ActivateModHotelLicense()

        ServiceStatus()

        RefreshTimer.Start()
    End Sub

    ''' <summary>
    ''' Writes four plans, Plan0 to Plan3, each with Cost and SR set to the text "0,0000" using a
    ''' comma decimal separator, followed by an empty Pers element, all under a CostPlan root.
    ''' </summary>
    Private Sub ResetCostPlan()

        'Routine che ricrea semplicemente un file costplan.xml con informazioni fittizie

        Dim prgName As String
        Dim xmlFS As XmlTextWriter

        prgName = Application.StartupPath

        xmlFS = New XmlTextWriter(prgName & "\costplan.xml", System.Text.Encoding.UTF8)
        ' Passing True writes standalone="yes" in the XML declaration.
        xmlFS.WriteStartDocument(True)
        xmlFS.Formatting = Formatting.Indented
        xmlFS.Indentation = 4

        xmlFS.WriteStartElement("CostPlan")
        xmlFS.WriteStartElement("Plan0")
        xmlFS.WriteStartElement("Cost")
        xmlFS.WriteString("0,0000")
        xmlFS.WriteEndElement()
        xmlFS.WriteStartElement("SR")
        xmlFS.WriteString("0,0000")
        xmlFS.WriteEndElement()
        xmlFS.WriteEndElement()

        xmlFS.WriteStartElement("Plan1")
        xmlFS.WriteStartElement("Cost")
        xmlFS.WriteString("0,0000")
        xmlFS.WriteEndElement()
        xmlFS.WriteStartElement("SR")
        xmlFS.WriteString("0,0000")
        xmlFS.WriteEndElement()
        xmlFS.WriteEndElement()

        xmlFS.WriteStartElement("Plan2")
        xmlFS.WriteStartElement("Cost")
        xmlFS.WriteString("0,0000")
        xmlFS.WriteEndElement()
        xmlFS.WriteStartElement("SR")
        xmlFS.WriteString("0,0000")
        xmlFS.WriteEndElement()
        xmlFS.WriteEndElement()

        xmlFS.WriteStartElement("Plan3")
        xmlFS.WriteStartElement("Cost")
        xmlFS.WriteString("0,0000")
        xmlFS.WriteEndElement()
        xmlFS.WriteStartElement("SR")
        xmlFS.WriteString("0,0000")
        xmlFS.WriteEndElement()
        xmlFS.WriteEndElement()

        xmlFS.WriteStartElement("Pers")
        xmlFS.WriteEndElement()

        xmlFS.WriteEndElement()
        xmlFS.WriteEndDocument()
        ' Close flushes the writer and releases the file so other dialogs can open costplan.xml.
        xmlFS.Close()
    End Sub

    ''' <summary>
    ''' Reading DisplayName makes the controller query the service manager, which throws when no
    ''' such service exists on that machine; the exception becomes False, so "found" means a
    ''' controller exists and reports a non-empty display name.
    ''' </summary>
    Private Shared Function IsServiceFound() As Boolean
        Try
            Return SMDRService IsNot Nothing AndAlso SMDRService.DisplayName <> ""
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Matches the AppDomain.UnhandledException signature and shows only the exception message.
    ''' </summary>
    Private Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal args As UnhandledExceptionEventArgs)
        Dim ex As Exception = DirectCast(args.ExceptionObject, Exception)
        MessageBox.Show(ex.Message, "Unhandled Exception")
    End Sub

    ''' <summary>
    ''' Refresh is required because ServiceController caches Status. Stopped enables only Start,
    ''' Running enables only Stop and checks the PBX link, and any pending or paused state disables
    ''' both so no command is sent mid-transition. Icon 0 is neutral, 1 is connected and 2 is not
    ''' connected.
    ''' </summary>
    Private Sub ServiceStatus()

        SyncLock Me

            SMDRService.Refresh()
            StatusLabel.Text = SMDRService.Status.ToString


            Select Case SMDRService.Status
                Case ServiceControllerStatus.Stopped
                    StartButton.Enabled = True
                    StopButton.Enabled = False
                    PbxStatusLabel.Text = "---"
                    ConnectionIconBox.Image = IconList.Images(0)
                    Exit Select

                Case ServiceControllerStatus.Running
                    StartButton.Enabled = False
                    StopButton.Enabled = True

                    ' The PBX link is only checked while the service runs; Case Else covers any
                    ' result that is neither True nor False.
                    Select Case ServerSettings.ConnectionStatusChecker.CheckConnectionStatus()

                        Case True
                            PbxStatusLabel.Text = "CONNESSO"
                            ConnectionIconBox.Image = IconList.Images(1)
                        Case False
                            PbxStatusLabel.Text = "NON CONNESSO"
                            ConnectionIconBox.Image = IconList.Images(2)
                        Case Else
                            PbxStatusLabel.Text = "---"
                            ConnectionIconBox.Image = IconList.Images(0)
                    End Select

                    Exit Select

                Case Else
                    StartButton.Enabled = False
                    StopButton.Enabled = False
                    PbxStatusLabel.Text = "---"
                    ConnectionIconBox.Image = IconList.Images(0)
                    Exit Select
            End Select

        End SyncLock

    End Sub

    ''' <summary>
    ''' Start and Stop only send the command; the label and buttons change on the next timer tick.
    ''' Errors such as a missing service or no rights are shown and otherwise ignored.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles StartButton.Click

        Try
            SMDRService.Start()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles StopButton.Click

        Try
            SMDRService.Stop()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each tick runs a full status refresh.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles RefreshTimer.Tick

        ServiceStatus()

    End Sub


    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog only opens when config.xml currently parses, and this check also reloads
    ''' ServerSettings from disk before ConfServ sees it.
    ''' </summary>
    Private Sub btnConfServ_Click(sender As Object, e As EventArgs) Handles ConfigServiceButton.Click
        If checkConfiguration() Then
            If ConfServ Is Nothing Then ConfServ = New ConfServ
            ConfServ.ShowDialog()
            ConfServ.Dispose()
            ConfServ = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The Logs folder is created first, so opening it never fails for a missing folder.
    ''' </summary>
    Private Sub btnShowLogs_Click(sender As Object, e As EventArgs) Handles ShowLogsButton.Click
        If Not Directory.Exists(Application.StartupPath & "\Logs") Then
            Directory.CreateDirectory(Application.StartupPath & "\Logs")
        End If
        ' Mono's shell execute opens no folder on Linux, so the desktop's opener is called there.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The path is wrapped in quotes so a startup folder containing spaces reaches xdg-open
            ' as one argument.
            Process.Start("xdg-open", """" & Path.Combine(Application.StartupPath, "Logs") & """")
        Else
            ' With shell execute, passing a folder path opens it in the file browser.
            Process.Start(Application.StartupPath & "\Logs")
        End If
    End Sub

    Private Sub btnSetCosts_Click(sender As Object, e As EventArgs) Handles SetCostsButton.Click
        If ConfCosts Is Nothing Then ConfCosts = New ConfCosts
        ConfCosts.ShowDialog()
        ConfCosts.Dispose()
        ConfCosts = Nothing
    End Sub

    ''' <summary>
    ''' Copies config.xml into ServerSettings through a fresh DataSet. Any missing table, row or
    ''' column, or any failed conversion, throws and yields False; fields assigned before the
    ''' failure keep their new values. When the file is absent, ServerSettings is left untouched and
    ''' False is returned.
    ''' </summary>
    Private Function checkConfiguration() As Boolean

        Dim prgName As String
        Dim result As Boolean = False
        Dim dr As DataRow

        prgName = Application.StartupPath

        If File.Exists(prgName & "\config.xml") Then
            Try
                ServerSettings.AppFolder = Application.StartupPath
                ServerSettings.ConfigDataSet = New DataSet
                ServerSettings.ConfigDataSet.ReadXml(prgName & "\config.xml")

                ServerSettings.Prefix = CType(ServerSettings.ConfigDataSet.Tables("ServiceSettings").Rows(0)("ServerName"), String)
                ServerSettings.ServerAddress = CType(ServerSettings.ConfigDataSet.Tables("Binding").Rows(0)("IP"), String)
                ServerSettings.ServerPort = CType(ServerSettings.ConfigDataSet.Tables("Binding").Rows(0)("Port"), String)

                ServerSettings.PBXIP = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("IP"), String)
                ServerSettings.PBXPort = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("Port"), String)

                ServerSettings.PBXUser = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("User"), String)
                ServerSettings.PBXPassword = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("Password"), String)

                ' Older files without ConnectionType get network defaults: "NET", no serial port,
                ' 19200, 8 data bits, "Nessuna" parity and 1 stop bit. When the column exists, all
                ' five serial columns must exist too, or parsing fails.
                If ServerSettings.ConfigDataSet.Tables("PBXSettings").Columns.Contains("ConnectionType") Then
                    ServerSettings.PBXConnectionType = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("ConnectionType"), String)
                    ServerSettings.PBXSerialPort = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("SerialPort"), String)
                    ServerSettings.PBXSerialSpeed = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("SerialSpeed"), String)
                    ServerSettings.PBXSerialDataLen = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("SerialDataLen"), String)
                    ServerSettings.PBXSerialParity = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("SerialParity"), String)
                    ServerSettings.PBXSerialStopBit = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("SerialStopBit"), String)
                Else
                    ServerSettings.PBXConnectionType = "NET"
                    ServerSettings.PBXSerialPort = ""
                    ServerSettings.PBXSerialSpeed = "19200"
                    ServerSettings.PBXSerialDataLen = "8"
                    ServerSettings.PBXSerialParity = "Nessuna"
                    ServerSettings.PBXSerialStopBit = "1"
                End If

                ServerSettings.DatabasePath = CType(ServerSettings.ConfigDataSet.Tables("ServiceSettings").Rows(0)("Database"), String)

                ' A LogLevel outside 0 to 4 leaves LogLevelText unchanged.
                Select Case CType(ServerSettings.ConfigDataSet.Tables("Logging").Rows(0)("LogLevel"), Integer)
                    Case 0
                        ServerSettings.LogLevelText = "None"
                    Case 1
                        ServerSettings.LogLevelText = "Error"
                    Case 2
                        ServerSettings.LogLevelText = "Info"
                    Case 3
                        ServerSettings.LogLevelText = "Verbose"
                    Case 4
                        ServerSettings.LogLevelText = "Debug"
                End Select

                ServerSettings.AutoPurgeDB = CType(ServerSettings.ConfigDataSet.Tables("Maintenance").Rows(0)("AutoPurgeDB"), Boolean)
                ServerSettings.DBDaysToKeep = CType(ServerSettings.ConfigDataSet.Tables("Maintenance").Rows(0)("DBDaysToKeep"), Integer)
                ServerSettings.AutoPurgeLogs = CType(ServerSettings.ConfigDataSet.Tables("Maintenance").Rows(0)("AutoPurgeLogs"), Boolean)
                ServerSettings.LogsDaysToKeep = CType(ServerSettings.ConfigDataSet.Tables("Maintenance").Rows(0)("LogsDaysToKeep"), Integer)

                ServerSettings.LocalPrefix = CType(ServerSettings.ConfigDataSet.Tables("PBXSettings").Rows(0)("LocalPrefix"), String)

                ' Reset on each call so groups from an earlier load do not carry over.
                ServerSettings.Groups = Nothing

                ' Group names come from the first column of the "Group" table when it exists,
                ' otherwise from the "Group" column of each "Groups" row. Groups stays Nothing
                ' when there are no groups.
                If Not ServerSettings.ConfigDataSet.Tables("Groups") Is Nothing Then

                    ' Example: a Group table with rows "A", "B" and "C" grows the array to lengths
                    ' 1, 2 and 3 and yields {"A","B","C"}. An empty Group table leaves Groups as
                    ' Nothing.
                    If Not ServerSettings.ConfigDataSet.Tables("Group") Is Nothing Then
                        If ServerSettings.ConfigDataSet.Tables("Group").Rows.Count > 0 Then
                            For Each dr In ServerSettings.ConfigDataSet.Tables("Group").Rows

                                If ServerSettings.Groups Is Nothing Then
                                    ServerSettings.Groups = New String(0) {}
                                Else
                                    ' VB array bounds are upper bounds, so ReDim to the current
                                    ' Length adds exactly one slot; a length of 1 becomes 2, and
                                    ' the new last index receives the value.
                                    ReDim Preserve ServerSettings.Groups(ServerSettings.Groups.Length)
                                End If

                                ServerSettings.Groups(ServerSettings.Groups.Length - 1) = dr(0).ToString

                            Next
                        End If
                    Else
                        ' Fallback when ReadXml produced no Group table: each Groups row must
                        ' carry a "Group" column.
                        For Each dr In ServerSettings.ConfigDataSet.Tables("Groups").Rows

                            If ServerSettings.Groups Is Nothing Then
                                ServerSettings.Groups = New String(0) {}
                            Else
                                ReDim Preserve ServerSettings.Groups(ServerSettings.Groups.Length)
                            End If

                            ServerSettings.Groups(ServerSettings.Groups.Length - 1) = dr("Group").ToString

                        Next
                    End If

                End If

                ' Misc is optional; without it PrivacyMask keeps its previous value.
                If Not ServerSettings.ConfigDataSet.Tables("Misc") Is Nothing Then
                    ServerSettings.PrivacyMask = CType(ServerSettings.ConfigDataSet.Tables("Misc").Rows(0)("PrivacyMask"), Boolean)
                End If

                ' DebugText and BindingTimeout are kept as strings. Both port-valid flags are set
                ' True whenever parsing gets this far.
                ServerSettings.DebugText = CType(ServerSettings.ConfigDataSet.Tables("Debugging").Rows(0)("Debug"), String)
                ServerSettings.BindingTimeout = CType(ServerSettings.ConfigDataSet.Tables("Binding").Rows(0)("Timeout"), String)
                ServerSettings.IsPbxPortValid = True
                ServerSettings.IsBindPortValid = True

                result = True

            Catch ex As Exception
                result = False
            End Try

        End If

        Return result

    End Function

    ''' <summary>
    ''' Each of the five nodes is optional; a missing node keeps the current value, which is an
    ''' empty string for the main keys and Nothing for the hotel keys. With XmlResolver set to
    ''' Nothing, no external resources such as DTDs are fetched, and a malformed file is silently
    ''' ignored, keeping any values read before the error.
    ''' </summary>
    Private Sub LoadLicenseInfo()

        Dim prgName As String
        Dim licxml As XmlDocument
        Dim node As XmlNode

        prgName = Application.StartupPath

        If File.Exists(prgName & "\license.xml") Then
            Try
                licxml = New XmlDocument
                licxml.XmlResolver = Nothing
                licxml.Load(prgName & "\license.xml")

                node = licxml.SelectSingleNode("/Settings/LicenseKey")
                If Not node Is Nothing Then
                    LicenseKey = node.InnerText
                End If

                node = licxml.SelectSingleNode("/Settings/ActivationKey")
                If Not node Is Nothing Then
                    ActivationKey = node.InnerText
                End If

                node = licxml.SelectSingleNode("/Settings/ActivationHardwareId")
                If Not node Is Nothing Then
                    ActivationHardwareId = node.InnerText
                End If

                node = licxml.SelectSingleNode("/Settings/Modules/Mod_Hotel/LicenseKey")
                If Not node Is Nothing Then
                    ModHotelLicenseKey = node.InnerText
                End If

                node = licxml.SelectSingleNode("/Settings/Modules/Mod_Hotel/ActivationKey")
                If Not node Is Nothing Then
                    ModHotelActivationKey = node.InnerText
                End If

            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Copies every result into the shared fields before deriving anything, then applies the
    ''' clock-manipulation override so that it wins over the validator's own verdict.
    ''' </summary>
    Private Sub LicenseValidationHandler_ValidationCompleted() Handles _LicenseValidationHandler.ValidationCompleted
        RegistrationStatus = _LicenseValidationHandler.RegistrationStatus
        isLicenseValid = _LicenseValidationHandler.IsLicenseValid
        isLicenseTrial = _LicenseValidationHandler.IsLicenseTrial
        LicenseStatus = _LicenseValidationHandler.LicenseStatus
        ' CDate converts the validator's expiration value; a value that cannot convert throws
        ' inside this event handler.
        licenseExpirationDate = CDate(_LicenseValidationHandler.LicenseExpirationDate)
        clockManipulation = _LicenseValidationHandler.ClockManipulation


        If clockManipulation Then
            isLicenseValid = False ' Invalida la licenza
            RegistrationStatus = "Licenza non valida"
            LicenseStatus = "Rilevata manomissione dell'orologio di sistema"

        End If

        ' A trial license enables ModHotelButton through EnableRenew, the same button a valid
        ' hotel license enables.
        If isLicenseTrial Then
            Try
                Invoke(New EnableHandler(AddressOf Me.EnableRenew))
            Catch ex As Exception

            End Try
        End If

        ' Setup our Form - on another thread than the one
        ' that created it we need to use Invoke
        Try
            ' Invoke fails if the window handle is not yet created or is already disposed; the
            ' failure is swallowed, leaving the label at "Attendere..." and RegisterButton
            ' disabled.
            Invoke(New StatusTextHandler(AddressOf Me.ShowLicenseStatus), _
                New Object() {RegistrationStatus})
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The first point where RegisterButton becomes usable.
    ''' </summary>
    Private Sub ShowLicenseStatus(ByVal newText As String)
        RegistrationStatusLabel.Text = newText
        RegisterButton.Enabled = True
    End Sub

    Private Sub EnableRenew()
        ModHotelButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Replaces any earlier handler, and the WithEvents binding follows the new object. The label
    ''' reads "Attendere..." until ShowLicenseStatus overwrites it with the result.
    ''' </summary>
    Private Sub LoadRegistrationInfo()

        RegistrationStatusLabel.Text = "Attendere..."
        _LicenseValidationHandler = New LicenseValidationHandler(LicenseKey, ActivationKey, ActivationHardwareId, _
                                                    mainLicenseTemplateXml, trialCodeList, Nothing, True)
        _LicenseValidationHandler.BeginValidation()
    End Sub

    ''' <summary>
    ''' Hotel validation reuses the main ActivationHardwareId and gets no trial codes, so it only
    ''' runs when a hotel key was read from license.xml.
    ''' </summary>
    Private Sub ActivateModHotelLicense()
        If ModHotelLicenseKey IsNot Nothing Then
            _ModHotelLicenseValidationHandler = New LicenseValidationHandler(ModHotelLicenseKey, ModHotelActivationKey, ActivationHardwareId, _
                                                        modHotelLicenseTemplate, Nothing, Nothing, False)
            _ModHotelLicenseValidationHandler.BeginValidation()
        End If
    End Sub

    ''' <summary>
    ''' A valid result sets the flag and enables the button through the UI thread; an invalid result
    ''' only clears the flag and leaves the button as it is.
    ''' </summary>
    Private Sub ModHotelLicenseValidationHandler_ValidationCompleted() Handles _ModHotelLicenseValidationHandler.ValidationCompleted
        If _ModHotelLicenseValidationHandler.IsLicenseValid Then
            ModHotelEnabled = True
            Try
                Invoke(New EnableHandler(AddressOf Me.EnableRenew))
            Catch ex As Exception

            End Try
        Else
            ModHotelEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' After the modal dialog closes, the button and label are resynced from the shared fields,
    ''' which a validation completing while the dialog was open may have changed.
    ''' </summary>
    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles RegisterButton.Click
        ' Open our dialog
        If LicenseForm Is Nothing Then LicenseForm = New LicenseForm
        LicenseForm.ShowDialog()
        LicenseForm = Nothing

        If ModHotelEnabled Then
            ModHotelButton.Enabled = True
        Else
            ModHotelButton.Enabled = False
        End If

        RegistrationStatusLabel.Text = RegistrationStatus

    End Sub

    Private Sub btnSetModHotel_Click(sender As Object, e As EventArgs) Handles ModHotelButton.Click
        If ConfHotel Is Nothing Then ConfHotel = New ConfHotel
        ConfHotel.ShowDialog()
        ConfHotel.Dispose()
        ConfHotel = Nothing
    End Sub

    ''' <summary>
    ''' Starts a new thread on every call and returns at once, so the caller is not blocked by waits
    ''' of up to about 15 seconds per phase.
    ''' </summary>
    Public Shared Sub restartService()
        Dim T1 As New System.Threading.Thread(AddressOf ServiceCycleRestart)
        T1.Start()
    End Sub

    ''' <summary>
    ''' Uses the cached Status without Refresh, so it reflects the last value read by any code
    ''' sharing this controller.
    ''' </summary>
    Public Shared Function isServiceRunning() As Boolean
        If SMDRService IsNot Nothing AndAlso SMDRService.Status = ServiceControllerStatus.Running Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Restarts only a running service; a stopped or pending one is left alone. A failure in either
    ''' phase shows the same warning, from the background thread.
    ''' </summary>
    Private Shared Sub ServiceCycleRestart()
        SyncLock syncBlocker
            If SMDRService IsNot Nothing AndAlso SMDRService.Status = ServiceControllerStatus.Running Then
                If ServiceStop() Then
                    If Not ServiceStart() Then
                        MessageBox.Show("Non è stato possibile riavviare il servizio automaticamente. Riavviarlo manualmente per rendere effettive le modifiche alla configurazione.", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    MessageBox.Show("Non è stato possibile riavviare il servizio automaticamente. Riavviarlo manualmente per rendere effettive le modifiche alla configurazione.", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Up to five passes with a 3000 ms sleep after each failed check, about 15 seconds in total.
    ''' Stop is sent at most once, and only when the service is seen Running. Trace: pass 1 sends
    ''' Stop and sees StopPending, then sleeps; pass 2 sees Stopped and returns True. A service
    ''' already in StopPending gets no command and is just waited on. Any exception returns False.
    ''' </summary>
    Private Shared Function ServiceStop() As Boolean
        Try
            Dim countdown As Integer = 5
            Dim stoprequested As Boolean = False
            While countdown > 0
                ' Controllo stato servizio
                SMDRService.Refresh()

                If Not stoprequested AndAlso SMDRService.Status = ServiceControllerStatus.Running Then
                    ' Se il servizio è ora attivo, provo a fermarlo
                    stoprequested = True
                    SMDRService.Stop()
                End If

                ' Controllo stato servizio
                SMDRService.Refresh()

                ' Se il servizio è fermo ho finito
                If SMDRService.Status = ServiceControllerStatus.Stopped Then
                    Return True
                End If

                Thread.Sleep(3000)
                countdown -= 1
            End While

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same five-pass, 3000 ms pattern. The first status check uses the value last refreshed in
    ''' ServiceStop, which after a successful stop is Stopped, so Start is sent on pass 1; Start is
    ''' sent at most once, and Running on any pass returns True.
    ''' </summary>
    Private Shared Function ServiceStart() As Boolean
        Dim startrequested As Boolean = False
        Try
            Dim countdown As Integer = 5


            While countdown > 0
                If Not startrequested AndAlso SMDRService.Status = ServiceControllerStatus.Stopped Then
                    ' Se il servizio è fermo, provo a farlo partire
                    startrequested = True
                    SMDRService.Start()
                End If

                ' Controllo che lo start sia andato a buon fine
                SMDRService.Refresh()

                ' Se il servizio è attivo ho finito
                If SMDRService.Status = ServiceControllerStatus.Running Then
                    Return True
                End If

                Thread.Sleep(3000)
                countdown -= 1
            End While

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
End Namespace
