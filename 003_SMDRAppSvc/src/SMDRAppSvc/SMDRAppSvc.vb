' Runs as a Windows service that reads XML settings from its own folder, checks a main license and
' an optional hotel-module license, and then keeps a PBX connection, a data processor and a
' control socket running. Start sets the startup order: settings, logger, license, connector
' choice and init, data processor, socket, then database check, purge and compaction, and finally
' a five-second sentinel timer. On each tick SentinelRoutine restarts a lost PBX link and drops
' idle clients, and every 2880 ticks it runs a full maintenance cycle that repeats the startup
' steps. License validation is asynchronous: the completion handlers fill shared fields and signal
' _timerevent, which checkLicense blocks on. Shared flags such as STOP_REQUESTED, CRITICAL and the
' clients list link the service to the rest of the program.
Imports System
Imports System.IO
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.ServiceProcess
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Xml
Imports SmdrAppSupport.LoggingHelpers
Imports SmdrAppSupport.DatabaseModule

Namespace SMDRAppSvc
''' <summary>
''' The designer attribute only marks designer-managed code; the service's own logic is in Start,
''' checkLicense and SentinelRoutine.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class SMDRAppSvc
    Inherits System.ServiceProcess.ServiceBase


    ''' <summary>
    ''' Sets up the paths and the event log before anything else runs, because every later failure
    ''' path writes through EvtLog.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' With AutoLog off, ServiceBase writes no start or stop entries of its own, so only the
        ' entries written here, with their EvLogId ids, appear in the log.
        Me.AutoLog = False

        ' Location is the full path of the running executable, including its file name.
        appPath = System.Reflection.Assembly.GetEntryAssembly().Location
        ' Removes the last 14 characters (the executable's file name), keeping the folder and its
        ' trailing backslash; every later appPath & "file" join depends on that backslash being
        ' present.
        appPath = appPath.Substring(0, appPath.Length - 14)

        ' DataFileName is the folder plus "PBXData" and is public so other code can open the same
        ' data file.
        DataFileName = appPath & ShortDataFileName

        ' Impostazioni log eventi
        Try

            ' Create log source if it does not exist
            If EventLog.SourceExists("SMDRApp Service") = False Then
                ' Creating or deleting an event source needs administrative rights; if that fails,
                ' the Catch below handles it.
                EventLog.CreateEventSource("SMDRApp Service", "Lansavo")

            Else
                ' An event source belongs to a single log, so a source registered under another
                ' log is deleted and recreated under "Lansavo".
                If EventLog.LogNameFromSourceName("SMDRApp Service", ".") <> "Lansavo" Then
                    EventLog.DeleteEventSource("SMDRApp Service", ".")
                    EventLog.CreateEventSource("SMDRApp Service", "Lansavo")
                End If
            End If

            ' Create the event log object
            EvtLog = New EventLog("Lansavo")
            ' Setting Log and Source sends every EvtLog.WriteEntry call to that log under that
            ' source.
            EvtLog.Log = "Lansavo"
            EvtLog.Source = "SMDRApp Service"

        Catch ex As Exception

            ' After this entry is written, End stops the whole process right away, so the service
            ' never reaches OnStart without an event log.
            With New EventLog
                .WriteEntry("Creazione Log eventi non riuscita.", EventLogEntryType.Error, 10)
            End With

            End

        End Try

    End Sub

    'UserService esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class is disposed even if disposing the designer
        ' components throws.
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Il punto di ingresso principale del processo
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        ' ServiceBase.Run blocks and hands the instance to the service control manager, which then
        ' calls OnStart and OnStop.
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' All'interno di uno stesso processo è possibile eseguire più servizi di 
        ' Windows NT.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New SMDRAppSvc}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'UserService è necessario per Progettazione componenti
    Private components As System.ComponentModel.IContainer

    ' Inizializzazione componente. Non modificare con l'editor di codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ServiceName = "Service1"
    End Sub

#Region "Licensing.Net"

    ''' <summary>
    ''' WithEvents lets the Handles clauses further down bind each handler's ValidationCompleted
    ''' event to its own method.
    ''' </summary>
    Private WithEvents _LicenseValidationHandler As LicenseValidationHandler
    Private WithEvents _ModHotelLicenseValidationHandler As LicenseValidationHandler
    ''' <summary>
    ''' These fields are written only by _LicenseValidationHandler_ValidationCompleted and read by
    ''' checkLicense after its wait returns.
    ''' </summary>
    Private _licenseValid As Boolean = False
    Private _isLicenseTrial As Boolean = False
    Private _LicenseStatus As String = ""
    Private _LicenseExpirationDate As Date = Nothing
    Private _LicenseKey As String = ""
    Private _ActivationKey As String = ""
    Private _HardwareID As String = ""
    Private _ClockManipulation As Boolean = False
    ''' <summary>
    ''' This is the template passed to the main validation handler; checkLicense asks that handler
    ''' to query its CodRivenditore data field.
    ''' </summary>
    Private Shared ReadOnly _mainLicenseTemplate As String = "<?xml version='1.0' encoding='utf-8'?><LicenseTemplate version='3'><LicenseKey encoding='BASE32X' characterGroups='5' charactersPerGroup='5' groupSeparator='-' header='' footer=''><Data><DataFields><Field name='ProductId' type='Integer' size='2' offset='0' /><Field name='ExpirationDate' type='Date14' size='14' offset='2' /><Field name='CodRivenditore' type='Integer' size='4' offset='16' /><Field name='FeaturesMask' type='Integer' size='3' offset='20' /></DataFields><ValidationFields /></Data><Signature size='102'><SignaturePublicKey>ABMDCgAICdv8Y6GSkAKSAJr3VjzrEdHlATW7CDf6UWx5nwE=</SignaturePublicKey><SigningServiceUrl>http://licensing.vendor.example/activations/</SigningServiceUrl><SigningServiceTemplateId>1</SigningServiceTemplateId></Signature></LicenseKey><Properties><Trial><TrialLicenseKey>TRIAL-LICENSE-KEY-1</TrialLicenseKey></Trial><UserInterface onlineRegistrationEnabled='1' offlineRegistrationEnabled='0' /></Properties></LicenseTemplate>"
    ''' <summary>
    ''' This template goes to the hotel-module handler, which gets no trial codes and no query
    ''' fields.
    ''' </summary>
    Private Shared ReadOnly _modHotelLicenseTemplate As String = "<?xml version='1.0' encoding='utf-8'?><LicenseTemplate version='3'><LicenseKey encoding='BASE32X' characterGroups='5' charactersPerGroup='5' groupSeparator='-' header='' footer=''><Data><DataFields><Field name='ExpirationDate' type='Date14' size='14' offset='8' /><Field name='ProductId' type='Integer' size='8' offset='0' /></DataFields><ValidationFields /></Data><Signature size='103'><SignaturePublicKey>AGMHCgAIfn6yWs+FIMiSAKiwUh3YiSmrpojiMWFbSqNrXgE=</SignaturePublicKey><SigningServiceUrl>http://licensing.vendor.example/activations/</SigningServiceUrl><SigningServiceTemplateId>100</SigningServiceTemplateId></Signature></LicenseKey><Properties><Trial></Trial><UserInterface onlineRegistrationEnabled='1' offlineRegistrationEnabled='1' /></Properties></LicenseTemplate>"
    ''' <summary>
    ''' Passed only to the main handler, together with the main template.
    ''' </summary>
    Private Shared ReadOnly _trialCodes() As String = {"TRIAL-LICENSE-KEY-1", "TRIAL-LICENSE-KEY-2", "TRIAL-LICENSE-KEY-3"}
    Public Shared _data As String = Nothing
    ''' <summary>
    ''' Holds the status text from the last main validation. checkLicense logs it when a trial is
    ''' detected.
    ''' </summary>
    Public Shared RegistrationStatus As String = "Non registrato"
    ''' <summary>
    ''' loC serializes checkLicense, which runs both at startup and inside maintenance cycles; loM
    ''' guards LastTS in updateTimeStamp.
    ''' </summary>
    Private Shared loC As New Object
    Private Shared loM As New Object

    Public Shared ReadOnly Property mainLicenseTemplate() As String
        Get
            Return _mainLicenseTemplate
        End Get
    End Property

    Public Shared ReadOnly Property modHotelLicenseTemplate() As String
        Get
            Return _modHotelLicenseTemplate
        End Get
    End Property

    Public Shared ReadOnly Property trialCodes() As String()
        Get
            Return _trialCodes
        End Get
    End Property

#End Region
    
    'dataRelated variables
    Private Shared mIPBXConnector As IPBXConnector
    ''' <summary>
    ''' The whole parsed config.xml is kept because InitPBXConn passes the entire DataSet to the
    ''' connector's init.
    ''' </summary>
    Private mConfigDataSet As DataSet
    Private PBXIPStr As String
    Private PBXPortStr As String
    Private BindingIPStr As String
    Private BindingPortStr As String
    Private PBXUserStr As String
    Private PBXPassStr As String
    Private PBXConnectionTypeStr As String
    Private PBXSerialPortStr As String
    Private PBXSerialSpeedStr As String
    Private PBXSerialDataLenStr As String
    Private PBXSerialParityStr As String
    Private PBXSerialStopBitStr As String

    Private srvDB As String

    ''' <summary>
    ''' Kept as text and converted in Start; a value of 0 skips logger initialization.
    ''' </summary>
    Private srvLogLevel As String
    Private autoPurgeDB As Boolean = False
    Private DBDaysToKeep As Integer
    Private autoPurgeLogs As Boolean = False
    Private logsDaysToKeep As Integer

    Private ModHotelautoPurgeDB As Boolean = False
    Private ModHotelDBDaysToKeep As Integer = 0

    Private PBXLocalPrefix As String
    Private connTimeout As String

    ''' <summary>
    ''' Holds the day of the last purge pass. Nothing means no pass has run yet. PurgeSubRoutine
    ''' uses it to run at most once per calendar day.
    ''' </summary>
    Private currDate As Nullable(Of Date) = Nothing

    Shared appPath As String

    Public Shared DataFileName As String
    Public Shared ShortDataFileName As String = "PBXData"
    Public Shared CRITICAL As Boolean = False
    Public Shared DEBUG As Boolean = False
    Public Shared DEBUGDATA As String = Nothing
    Public Shared PBXCONNECTED As Boolean = True    'Dichiarata True in modo da agire sulla base del parametro PBXConnected durante il processo di avvio

    Public Shared ExecPurgeDB As Boolean = False
    Public Shared ExecPurgeDBDays As Integer = 0
    Public Shared ExecPurgeLogs As Boolean = False
    Public Shared execPurgeLogsDays As Integer = 0


    ''' <summary>
    ''' checkLicense sets RIVID from the first license query result; LastTS is rewritten only
    ''' through updateTimeStamp.
    ''' </summary>
    Public Shared LastDBID As Nullable(Of Integer) = Nothing
    Public Shared FeaturesMask As Integer = 0
    Public Shared LastTS As Long = 0
    Public Shared RIVID As Nullable(Of Integer) = Nothing

    ''' <summary>
    ''' This list is shared with client code through registerClient and removeClient;
    ''' SentinelRoutine iterates over a copy because removeClient changes it.
    ''' </summary>
    Public Shared clients As New List(Of ConnectedClient)

    ''' <summary>
    ''' Starts True and is replaced by the Misc table's PrivacyMask value when config.xml has that
    ''' table.
    ''' </summary>
    Public Shared PRIVACYMASK As Boolean = True

    Private costplan As CostPlanObj
    Private groups() As String

    ''' <summary>
    ''' With an upper bound of 1024, this buffer holds 1025 bytes.
    ''' </summary>
    Private receiveBuffer(1024) As Byte

    Private MainSocket As Socket
    ''' <summary>
    ''' The timer fires SentinelRoutine every 5000 ms; the routine stops it while running and
    ''' restarts it in Finally.
    ''' </summary>
    Private _sentinel As Timers.Timer

    Private Shared _roomMgmtEnabled As Boolean = False

    ''' <summary>
    ''' Set by checkLicense or by the hotel validation handler, and read by PurgeSubRoutine to
    ''' decide whether hotel data is purged.
    ''' </summary>
    Public Shared ModHotelEnabled As Boolean = False
    Public Shared ModHotelLicenseKey As String = Nothing
    Public Shared ModHotelActivationKey As String = Nothing
    ''' <summary>
    ''' OnStop sets this so that later sentinel ticks do nothing while the service drains.
    ''' </summary>
    Public Shared STOP_REQUESTED As Boolean = False

    Public Shared ReadOnly Property roomMgmtEnabled() As Boolean
        Get
            Return _roomMgmtEnabled
        End Get
    End Property

    Public Shared ReadOnly Property getAppPath() As String
        Get
            Return appPath
        End Get
    End Property

    Public Shared ReadOnly Property getVersion As String
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
        End Get
    End Property


    ''' <summary>
    ''' Each flag is True while its fault persists, so only the first failure writes an event log
    ''' entry and the flag resets once the operation succeeds.
    ''' </summary>
    Private iFaultCtrl As Boolean = False
    Private iFaultDBErr As Boolean = False
    Private iFaultLogsErr As Boolean = False
    Private iFaultModHotDBErr As Boolean = False


    ''' <summary>
    ''' Read by IsBusy so that OnStop waits for a running sentinel tick.
    ''' </summary>
    Private sentinelExecuting As Boolean = False

    ''' <summary>
    ''' AutoResetEvent releases one WaitOne per Set and then resets, so each BeginValidation in
    ''' checkLicense must be matched by exactly one completion Set.
    ''' </summary>
    Private _timerevent As New Threading.AutoResetEvent(False)

    ''' <summary>
    ''' Start runs synchronously inside OnStart, so the control manager waits for config, license
    ''' validation and database maintenance to finish.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args() As String)

        EvtLog.WriteEntry("Servizio in avvio...", EventLogEntryType.Information, EvLogId.InitPhaseStarted)

        Me.Start()

    End Sub

    ''' <summary>
    ''' The service counts as busy while the connector works, the DataProcessor is processing, or a
    ''' sentinel tick is running; the connector test is guarded against a connector that was never
    ''' created.
    ''' </summary>
    Private Function IsBusy() As Boolean
        Return (mIPBXConnector IsNot Nothing AndAlso mIPBXConnector.isWorking) Or DataProcessor.Processing Or sentinelExecuting
    End Function

    ''' <summary>
    ''' Stop handling polls IsBusy once a second for at most ten seconds and then returns whatever
    ''' the state.
    ''' </summary>
    Protected Overrides Sub OnStop()

        STOP_REQUESTED = True

        Dim secs As Integer = 10
        While IsBusy() = True And secs > 0
            Thread.Sleep(1000)
            secs -= 1
        End While

        ' If IsBusy stays True, the loop runs ten times and secs falls from 10 to 0, which
        ' triggers the forced-stop warning.
        If secs = 0 Then
            EvtLog.WriteEntry("Il servizio non ha risposto ed è stato arrestato forzatamente.", EventLogEntryType.Warning, EvLogId.StoppedByTimeout)
            Logger.WriteLog("INFO: Il servizio non ha risposto ed è stato arrestato forzatamente.", LogLevels.LevelInfo)
        End If

        Logger.WriteLog("INFO: Servizio arrestato.", LogLevels.LevelInfo)
        EvtLog.WriteEntry("Servizio arrestato.", EventLogEntryType.Information, EvLogId.StoppedByUser)


    End Sub

#Region "SentinelFunctions"

    ' Stops service if sanity checks are not passed
    Public Sub Start()

        ' A False result from readConfigFile has already been written to the event log by that
        ' method, so the Else branch only stops the service.
        If readConfigFile() Then

            ' CDbl throws on a non-numeric LogLevel, and nothing in Start catches it; level 0
            ' leaves the logger uninitialized instead of stopping.
            If CDbl(srvLogLevel) > 0 AndAlso Not Logger.Initialize(CInt(srvLogLevel)) Then
                Me.Stop()
                Exit Sub
            End If

            ' Keys must be loaded from license.xml before checkLicense builds its validation
            ' handlers.
            loadLicenseKey()
            checkLicense()

            ' Any value other than exactly "NET", including an empty string, selects the serial
            ' connector.
            If PBXConnectionTypeStr = "NET" Then
                mIPBXConnector = New PBXNETConn()
            Else
                mIPBXConnector = New PBXSERIALConn()
            End If

            ' In DEBUG mode only the DataProcessor is initialized; the PBX link, the socket,
            ' database maintenance and the sentinel timer are all skipped.
            If Not DEBUG Then
                InitPBXConn()
            End If

            InitDataProcessor()

            If Not DEBUG Then
                ' If the control socket cannot bind to the configured IP and port, the service
                ' stops before any database work.
                Dim sockRes As Boolean = CTRLSocket.Init(BindingIPStr, BindingPortStr)
                If Not sockRes Then
                    Me.Stop()
                    Exit Sub
                End If

                ' The database is checked and repaired before old data is purged and before the
                ' file is compacted.
                CheckDatabaseSubRoutine()
                PurgeSubRoutine()
                CompactDatabaseSubRoutine()

                _sentinel = New Timers.Timer(5000)
                AddHandler _sentinel.Elapsed, AddressOf SentinelRoutine
                'Write to Eventlog for service started.
                Logger.WriteLog("INFO: Servizio avviato. (Ver. " & getVersion & ")", LogLevels.LevelInfo)
                EvtLog.WriteEntry("Servizio avviato. (Ver. " & getVersion & ")", EventLogEntryType.Information, EvLogId.Started)
                ' The connector starts before the timer, so the first sentinel tick, five seconds
                ' later, sees a started connector.
                mIPBXConnector.start()
                _sentinel.Start() 'Start sentinel routine

            End If

        Else

            Me.Stop()

        End If

    End Sub

    ''' <summary>
    ''' Runs under loC, starts the main validation and blocks on _timerevent until the completion
    ''' handler signals; WaitOne has no timeout, so it waits as long as the event is not raised.
    ''' </summary>
    Private Sub checkLicense()

        SyncLock loC

            Logger.WriteLog("DEBUG: Controllo licenza in corso...", 4)

            _LicenseValidationHandler = New LicenseValidationHandler(_LicenseKey, _ActivationKey, _HardwareID, mainLicenseTemplate, trialCodes, {"CodRivenditore"}, True)
            _LicenseValidationHandler.BeginValidation()

            ' When this returns, the handler has already copied every result field, because it
            ' calls Set last.
            _timerevent.WaitOne()

            ' The handler already applies this override; repeating it here keeps the outcome even
            ' if the fields are read in another order.
            If _ClockManipulation Then
                _licenseValid = False
                RegistrationStatus = "Licenza non valida"
                _LicenseStatus = "Rilevata manomissione dell'orologio di sistema"
            End If

            If _licenseValid = False Then
                EvtLog.WriteEntry("Licenza non valida. " & _LicenseStatus, EventLogEntryType.Error, EvLogId.LicenseNotValid)
                Logger.WriteLog("ERRORE: Licenza non valida. " & _LicenseStatus, 1)
                ' Me.Stop does not leave this method, so the query, the hotel check and the
                ' logging below still run.
                Me.Stop()
            Else
                If _isLicenseTrial Then
                    EvtLog.WriteEntry("Rilevata licenza temporanea: " & RegistrationStatus, EventLogEntryType.Warning, EvLogId.TrialLicenseFound)
                    Logger.WriteLog("V-INFO: Rilevata licenza temporanea: " & RegistrationStatus, 3)
                Else
                    Logger.WriteLog("DEBUG: Il software dispone di una licenza valida.", 4)
                End If
            End If

            ' The first query result is the CodRivenditore field requested above; its value
            ' becomes RIVID.
            Dim vv As KeyValuePair(Of String, Integer) = _LicenseValidationHandler.QueryResults(0)

            RIVID = vv.Value

            ' A trial main license turns on the hotel module with no further check; otherwise the
            ' module needs its own key from license.xml and a valid second validation.
            If Not _isLicenseTrial Then
                If Not ModHotelLicenseKey Is Nothing Then

                    _ModHotelLicenseValidationHandler = New LicenseValidationHandler(ModHotelLicenseKey, ModHotelActivationKey, _HardwareID, modHotelLicenseTemplate, Nothing, Nothing, False)
                    _ModHotelLicenseValidationHandler.BeginValidation()

                    ' The second wait is released by the hotel handler, which sets ModHotelEnabled
                    ' before signalling. With no hotel key, ModHotelEnabled keeps its earlier
                    ' value.
                    _timerevent.WaitOne()

                End If
            Else
                ModHotelEnabled = True
            End If

            If ModHotelEnabled Then

                ' When the file is missing, a default file is written and not read back, so the
                ' hotel purge settings keep their field values: purge off, 0 days.
                If Not File.Exists(appPath & "modhotel.xml") Then
                    If Not createModHotelConfigFile() Then
                        EvtLog.WriteEntry("Errore durante la scrittura del file modhotel.xml.", EventLogEntryType.Error, EvLogId.ModhotelConfigWriteError)
                        Logger.WriteLog("ERRORE: Errore durante la scrittura del file modhotel.xml.", 1)
                        Me.Stop()
                    End If
                Else
                    If Not readModHotelConfigFile() Then
                        Logger.WriteLog("ERRORE: Errore durante la lettura del file modhotel.xml.", 1)
                        Me.Stop()
                    End If
                End If

            End If

            Logger.WriteLog("DEBUG: Cod. rivenditore: " & RIVID, 4)
            If ModHotelEnabled Then Logger.WriteLog("INFO: Modulo hotel abilitato.", 2)

        End SyncLock


    End Sub

    ''' <summary>
    ''' Writes a configuration root with ReportHeader, AutoPurgeDB=False and DBDaysToKeep=0. When
    ''' DataSet.ReadXml later reads it, this becomes the single-row "configuration" table used by
    ''' readModHotelConfigFile.
    ''' </summary>
    Private Function createModHotelConfigFile() As Boolean
        Dim wr As XmlTextWriter
        Dim result As Boolean = False
        Try
            wr = New XmlTextWriter(appPath & "modhotel.xml", Encoding.UTF8)
            ' The True argument adds standalone="yes" to the XML declaration.
            wr.WriteStartDocument(True)
            wr.Formatting = Formatting.Indented
            wr.Indentation = 4
            wr.WriteStartElement("configuration")

            wr.WriteStartElement("ReportHeader")
            wr.WriteString("")
            wr.WriteEndElement()

            wr.WriteStartElement("AutoPurgeDB")
            wr.WriteString("False")
            wr.WriteEndElement()
            wr.WriteStartElement("DBDaysToKeep")
            wr.WriteString("0")
            wr.WriteEndElement()

            wr.WriteEndElement()
            wr.WriteEndDocument()
            wr.Close()

            result = True

        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Copies every result from the handler into the service's fields, forces the license invalid
    ''' on clock manipulation, and then releases checkLicense.
    ''' </summary>
    Private Sub _LicenseValidationHandler_ValidationCompleted() Handles _LicenseValidationHandler.ValidationCompleted

        RegistrationStatus = _LicenseValidationHandler.RegistrationStatus
        _licenseValid = _LicenseValidationHandler.IsLicenseValid
        _isLicenseTrial = _LicenseValidationHandler.IsLicenseTrial
        _LicenseStatus = _LicenseValidationHandler.LicenseStatus
        _LicenseExpirationDate = _LicenseValidationHandler.LicenseExpirationDate
        _ClockManipulation = _LicenseValidationHandler.ClockManipulation

        If _ClockManipulation Then
            _licenseValid = False
            RegistrationStatus = "Licenza non valida"
            _LicenseStatus = "Rilevata manomissione dell'orologio di sistema"
        End If

        ' Set must come after all the field writes; checkLicense reads those fields as soon as
        ' WaitOne returns.
        _timerevent.Set()

    End Sub

    ''' <summary>
    ''' The hotel-module result only switches ModHotelEnabled and then releases the second wait in
    ''' checkLicense.
    ''' </summary>
    Private Sub _ModHotelLicenseValidationHandler_ValidationCompleted() Handles _ModHotelLicenseValidationHandler.ValidationCompleted
        If _ModHotelLicenseValidationHandler.IsLicenseValid Then
            ModHotelEnabled = True
        Else
            ModHotelEnabled = False
        End If

        _timerevent.Set()

    End Sub

#End Region

#Region "Routines"

    ''' <summary>
    ''' At one tick per 5 s, 2880 ticks make 14400 s, so a maintenance cycle runs about every four
    ''' hours, plus the time spent inside ticks while the timer is paused.
    ''' </summary>
    Private Const SENTINEL_CYCLES As Integer = 2880

    Private _sentinelCounter As Integer = SENTINEL_CYCLES

    ''' <summary>
    ''' Runs on a timer thread. Stopping the timer first keeps ticks from overlapping, and Finally
    ''' restarts it whatever path is taken.
    ''' </summary>
    Private Sub SentinelRoutine()

        If Not STOP_REQUESTED Then

            Try

                sentinelExecuting = True

                _sentinel.Stop() 'Pausing sentinel routine

                ' CRITICAL is a shared flag that other code can raise; sentinelExecuting is
                ' cleared first so that IsBusy does not keep OnStop waiting on this tick.
                If CRITICAL Then

                    Logger.WriteLog("INFO: Rilevato evento critico. Inizio prodedura di arresto servizio.", LogLevels.LevelInfo)
                    sentinelExecuting = False
                    Me.Stop()

                Else

                    ' Any status text without "Background" counts as a lost connection, so the
                    ' connector is reinitialized and restarted on this tick.
                    If Not mIPBXConnector.getStatus().Contains("Background") Then

                        PBXCONNECTED = False

                        ' Logging only while iFaultCtrl is False means one log entry and one event
                        ' entry per outage, not one every five seconds.
                        If Not iFaultCtrl Then
                            Logger.WriteLog("ERRORE: Critical PBX Connnection state: " & mIPBXConnector.getStatus(), LogLevels.LevelError)
                        End If

                        If Not iFaultCtrl Then
                            EvtLog.WriteEntry("ERROR: Critical PBX Connnection state: " & mIPBXConnector.getStatus(), EventLogEntryType.Error, EvLogId.CriticalPBXConStatus)
                        End If

                        InitPBXConn()
                        mIPBXConnector.start()

                        iFaultCtrl = True

                    Else
                        iFaultCtrl = False
                    End If

                    If clients.Count > 0 Then

                        ' The snapshot is needed because removeClient changes the list, which
                        ' would break a For Each over the list itself.
                        Dim targetArr(clients.Count - 1) As ConnectedClient

                        clients.CopyTo(targetArr)

                        For Each cl As ConnectedClient In targetArr

                            Dim ticksPassed As Long
                            ticksPassed = DateTime.Now.Ticks - cl.lastAction
                            ' The idle time is converted from ticks to seconds. For example, with
                            ' Timeout "300" and a last action 301 s ago, 301 > 300 and the client
                            ' is dropped; Exit For means at most one client is dropped per tick.
                            If CInt(ticksPassed / TimeSpan.TicksPerSecond) > CInt(connTimeout) Then
                                Try
                                    cl.sendTimeoutMsg()
                                    Logger.WriteLog("INFO: Client timeout (" & cl.getIP() & ")", LogLevels.LevelInfo)
                                    removeClient(cl)
                                    Exit For
                                Catch ef As Exception
                                    Logger.WriteLog("DEBUG: SentinelRoutine->timeoutHandler() exception: " & ef.Message, LogLevels.LevelDebug)
                                    Exit For
                                End Try
                            End If

                        Next

                    End If

                    ' The counter starts at SENTINEL_CYCLES and counts down by one each tick;
                    ' reaching zero triggers maintenance and reloads the counter.
                    _sentinelCounter -= 1

                    If _sentinelCounter = 0 Then

                        Dim ticksA As Long = DateTime.UtcNow.Ticks

                        Logger.WriteLog("V-INFO: Inizio ciclo di manutenzione.", LogLevels.LevelWarning)
                        _sentinelCounter = SENTINEL_CYCLES

                        Try

                            'Chiusura connessione PBX
                            Logger.WriteLog("DEBUG: Ciclo di manutenzione: Chiusura connessione con PBX.", LogLevels.LevelDebug)
                            ' Waits up to 5 × 3 s = 15 s for the connector to go idle, then kills
                            ' it either way.
                            Dim counter_kill As Integer = 5
                            While mIPBXConnector.isWorking = True And counter_kill > 0
                                Thread.Sleep(3000)
                                counter_kill -= 1
                            End While
                            mIPBXConnector.kill()

                            ' Gives the DataProcessor another 15 s at most; maintenance then goes
                            ' ahead even if it is still processing.
                            If DataProcessor.Processing Then
                                Dim counter_proc As Integer = 5
                                While DataProcessor.Processing And counter_proc > 0
                                    Logger.WriteLog("DEBUG: Ciclo di manutenzione: In attesa di DataProcessor (Count: " & counter_proc & ").", LogLevels.LevelDebug)
                                    Thread.Sleep(3000)
                                    counter_proc -= 1
                                End While
                            End If

                            'Esegue checkLicense
                            Logger.WriteLog("DEBUG: Ciclo di manutenzione: Controllo licenza.", LogLevels.LevelDebug)
                            ' A failed recheck calls Me.Stop from inside checkLicense; the rest of
                            ' the cycle still runs.
                            checkLicense()

                            Logger.WriteLog("DEBUG: Ciclo di manutenzione: Routine di controllo del database.", LogLevels.LevelDebug)
                            CheckDatabaseSubRoutine()

                            Logger.WriteLog("DEBUG: Ciclo di manutenzione: Routine di pulizia vecchi dati.", LogLevels.LevelDebug)
                            PurgeSubRoutine()

                            ' Clearing iFaultCtrl lets errors from the reinitialization below be
                            ' logged again.
                            iFaultCtrl = False

                            Logger.WriteLog("DEBUG: Ciclo di manutenzione: Routine di compattazione del database.", LogLevels.LevelDebug)
                            CompactDatabaseSubRoutine()

                            'Avvio connessione PBX
                            Logger.WriteLog("DEBUG: Ciclo di manutenzione: Ripristino connessione con PBX.", LogLevels.LevelDebug)
                            ' The connector and the DataProcessor are rebuilt in the same order as
                            ' in Start, and the connector restarts only after both are done.
                            InitPBXConn()

                            'Riavvio DataProcessor
                            Logger.WriteLog("DEBUG: Ciclo di manutenzione: Ripristino DataProcessor.", LogLevels.LevelDebug)
                            InitDataProcessor()

                            Dim ticksB As Long = DateTime.UtcNow.Ticks
                            Dim elapsedSeconds As Double = (ticksB - ticksA) / TimeSpan.TicksPerSecond

                            Logger.WriteLog("V-INFO: Ciclo di manutenzione: Ciclo terminato in " & String.Format("{0:N2}", elapsedSeconds) & "s.", LogLevels.LevelWarning)

                            mIPBXConnector.start()

                        Catch ex As Exception
                            Logger.WriteLog("ERRORE: Maintenance Cycle exception: " & ex.Message, LogLevels.LevelDebug)
                        End Try

                    Else

                        ' On ordinary ticks the connector gets a heartbeat instead of maintenance.
                        mIPBXConnector.sendHB()

                    End If

                    'attempts to kick PBX connection
                    If mIPBXConnector.getStatus().Contains("Stopped") Or mIPBXConnector.getStatus().Contains("Unstarted") Then
                        ' A connector left Stopped or Unstarted is started again at the end of
                        ' every tick, maintenance ticks included.
                        mIPBXConnector.start()
                    End If

                End If

            Catch ex As Exception
                Logger.WriteLog("DEBUG: Sentinel routine exception:" & ex.Message, LogLevels.LevelDebug)
            Finally
                _sentinel.Start()
                sentinelExecuting = False
            End Try

        End If


    End Sub

    ''' <summary>
    ''' Runs at startup and in every maintenance cycle but does real work at most once per calendar
    ''' day: the first call on a new day records the date and purges, and later calls that day exit.
    ''' </summary>
    Private Sub PurgeSubRoutine()

        If currDate Is Nothing OrElse currDate.Value < DateTime.Today Then
            ' Converting through the short date string drops the time, so currDate is today at
            ' midnight.
            currDate = CDate(DateTime.Now.ToShortDateString())
            Logger.WriteLog("DEBUG: SentinelRoutine->PurgeSubRoutine - CurrentDate set to " & currDate.Value.ToShortDateString.ToString(), LogLevels.LevelDebug)
        Else
            Exit Sub
        End If

        Dim purgeDate As Date

        If autoPurgeDB Then

            ' With DBDaysToKeep 30, purgeDate is today's midnight minus 30 days; what PurgeOldData
            ' removes relative to that date is decided there.
            purgeDate = currDate.Value.AddDays(-1 * DBDaysToKeep)
            Logger.WriteLog("DEBUG: SentinelRoutine->PurgeDBSubRoutine - purgeDate set to " & purgeDate.ToString(), LogLevels.LevelDebug)

            If Not CallDatabase.PurgeOldData(purgeDate) Then
                Logger.WriteLog("ERROR: AutoPurgeDB: Errore durante la routine di pulizia del database.", LogLevels.LevelError)
                If Not iFaultDBErr Then EvtLog.WriteEntry("Errore durante la routine di pulizia del database", EventLogEntryType.Error, EvLogId.DBPurgeError)
                iFaultDBErr = True
            Else
                iFaultDBErr = False
            End If
        End If

        If autoPurgeLogs Then

            purgeDate = currDate.Value.AddDays(-1 * logsDaysToKeep)
            Logger.WriteLog("DEBUG: SentinelRoutine->PurgeLogsSubRoutine - purgeDate set to " & purgeDate.ToString(), LogLevels.LevelDebug)

            Dim counter As Integer = 0
            Try
                ' Log names are expected as "SMDRLog", one more character, then year at index 8,
                ' month at 12 and day at 14. A name shorter than those offsets throws, which ends
                ' the loop in the Catch.
                For Each File As String In Directory.GetFiles(appPath & "Logs")

                    Dim fl As String = IO.Path.GetFileName(File)
                    Dim dd As String
                    Dim md As String
                    Dim yy As String
                    Dim ddate As Date
                    If fl.Substring(0, 7) = "SMDRLog" Then
                        dd = fl.Substring(14, 2)
                        md = fl.Substring(12, 2)
                        yy = fl.Substring(8, 4)
                        ' The "dd/MM/yyyy" text is converted to Date with the current culture's
                        ' date rules.
                        ddate = dd + "/" + md + "/" + yy

                        Dim formattedDate As Date = CDate(ddate.ToShortDateString)
                        ' The comparison is strict, so a log dated exactly on purgeDate is kept.
                        If (formattedDate < purgeDate) Then
                            IO.File.Delete(appPath & "Logs\" & fl)
                            Logger.WriteLog("V-INFO: PurgeLogs - Eliminato " & appPath & "Logs\" & fl, LogLevels.LevelWarning)
                            counter += 1
                        End If
                    End If
                Next

                Logger.WriteLog("V-INFO: PurgeLogs - Eliminati " & counter & " file di log.", LogLevels.LevelWarning)
                iFaultLogsErr = False
            Catch ex As Exception
                Logger.WriteLog("ERROR: SentinelRoutine->PurgeLogs: Exception: " & ex.Message, LogLevels.LevelError)
                If Not iFaultLogsErr Then EvtLog.WriteEntry("Errore durante la routine di pulizia dei file di log.", EventLogEntryType.Error, EvLogId.LogPurgeError)
                iFaultLogsErr = True
            End Try

        End If

        ' Hotel data is purged only while the module is enabled and its own AutoPurgeDB setting is
        ' on; a failure here is only logged, with no fault flag or event entry.
        If ModHotelEnabled Then
            If ModHotelautoPurgeDB Then
                purgeDate = currDate.Value.AddDays(-1 * ModHotelDBDaysToKeep)
                Logger.WriteLog("DEBUG: SentinelRoutine->PurgeHotelDataSubRoutine - purgeDate set to " & purgeDate.ToString(), LogLevels.LevelDebug)
                If Not CallDatabase.PurgeOldHotelData(purgeDate) Then
                    Logger.WriteLog("ERROR: PurgeHotelDataSubRoutine: Errore durante la routine di pulizia del database.", LogLevels.LevelError)
                End If
            End If
        End If

    End Sub

    Private Sub CompactDatabaseSubRoutine()
        If Not CallDatabase.CompactDatabase() Then
            Logger.WriteLog("ERROR: CompactDatabaseSubRoutine: Errore durante la routine di compattazione del database.", LogLevels.LevelError)
        End If
    End Sub

    Private Sub CheckDatabaseSubRoutine()
        If Not CallDatabase.CheckAndRepairDatabase() Then
            Logger.WriteLog("ERROR: CheckDatabaseSubRoutine: Errore durante la routine di controllo del database.", LogLevels.LevelError)
        End If
    End Sub

    ''' <summary>
    ''' On failure the connector is killed and False is returned; the next sentinel tick sees a
    ''' non-running status and tries again.
    ''' </summary>
    Private Function InitPBXConn() As Boolean

        Try
            mIPBXConnector.init(mConfigDataSet)
            Return True
        Catch ex As Exception
            If Not iFaultCtrl Then Logger.WriteLog("ERRORE: SMDRAppSvc->initPBXConn() exception: " & ex.Message, LogLevels.LevelError)
            mIPBXConnector.kill()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Hands the DataProcessor the database setting, groups, local prefix, cost plan and the
    ''' current connector, so it must run again whenever the connector is rebuilt.
    ''' </summary>
    Private Function InitDataProcessor() As Boolean

        Try
            DataProcessor.init(srvDB, groups, PBXLocalPrefix, costplan, mIPBXConnector)
            Return True
        Catch ex As Exception
            If Not iFaultCtrl Then Logger.WriteLog("ERRORE: SMDRAppSvc->initDataProcessor() exception: " & ex.Message, LogLevels.LevelError)
            Return False
        End Try

    End Function

#End Region

#Region "Config"

    ''' <summary>
    ''' DataSet.ReadXml turns each XML element into a table, and only the first row of each table is
    ''' read. A missing required table or column throws, ends up in the Catch, and returns False
    ''' after an event log entry.
    ''' </summary>
    Private Function readConfigFile() As Boolean
        Dim result As Boolean = False
        If File.Exists(appPath & "config.xml") Then

            Try

                mConfigDataSet = New DataSet
                mConfigDataSet.ReadXml(appPath & "config.xml")

                BindingIPStr = Convert.ToString(mConfigDataSet.Tables("Binding").Rows(0).Item("IP"))
                BindingPortStr = Convert.ToString(mConfigDataSet.Tables("Binding").Rows(0).Item("Port"))

                connTimeout = Convert.ToString(mConfigDataSet.Tables("Binding").Rows(0).Item("Timeout"))

                PBXIPStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("IP"))
                PBXPortStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("Port"))
                PBXUserStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("User"))
                PBXPassStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("Password"))
                'Serial Options
                If mConfigDataSet.Tables("PBXSettings").Columns.Contains("ConnectionType") = True Then
                    PBXConnectionTypeStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("ConnectionType"))
                    PBXSerialPortStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("SerialPort"))
                    PBXSerialSpeedStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("SerialSpeed"))
                    PBXSerialDataLenStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("SerialDataLen"))
                    PBXSerialParityStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("SerialParity"))
                    PBXSerialStopBitStr = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("SerialStopBit"))

                Else
                    PBXConnectionTypeStr = "NET"
                    PBXSerialPortStr = ""
                    PBXSerialSpeedStr = "19200"
                    PBXSerialDataLenStr = "8"
                    PBXSerialParityStr = "Nessuna"
                    PBXSerialStopBitStr = "1"

                End If

                srvDB = Convert.ToString(mConfigDataSet.Tables("ServiceSettings").Rows(0).Item("Database"))

                srvLogLevel = Convert.ToString(mConfigDataSet.Tables("Logging").Rows(0).Item("LogLevel"))

                PBXLocalPrefix = Convert.ToString(mConfigDataSet.Tables("PBXSettings").Rows(0).Item("LocalPrefix"))

                ' These values are converted implicitly from the DataSet's objects; values that
                ' cannot be converted throw into the Catch.
                autoPurgeDB = mConfigDataSet.Tables("Maintenance").Rows(0).Item("AutoPurgeDB")
                DBDaysToKeep = mConfigDataSet.Tables("Maintenance").Rows(0).Item("DBDaysToKeep")

                autoPurgeLogs = mConfigDataSet.Tables("Maintenance").Rows(0).Item("AutoPurgeLogs")
                logsDaysToKeep = mConfigDataSet.Tables("Maintenance").Rows(0).Item("LogsDaysToKeep")

                DEBUG = CBool(mConfigDataSet.Tables("Debugging").Rows(0).Item("Debug"))
                If DEBUG Then DEBUGDATA = Convert.ToString(mConfigDataSet.Tables("Debugging").Rows(0).Item("DebugData"))

                ' Two layouts are accepted: a separate Group table, read by its first column, or
                ' Group as a column of Groups. With no rows, groups stays Nothing.
                If Not mConfigDataSet.Tables("Groups") Is Nothing Then

                    If Not mConfigDataSet.Tables("Group") Is Nothing Then

                        If mConfigDataSet.Tables("Group").Rows.Count > 0 Then
                            For Each implRow As DataRow In mConfigDataSet.Tables("Group").Rows()
                                If groups Is Nothing Then
                                    ReDim groups(0)
                                Else
                                    ' Each row grows the array by one, so three rows give lengths
                                    ' 1, 2 and 3, with each value written to the last slot.
                                    ReDim Preserve groups(groups.Length)
                                End If
                                groups(groups.Length - 1) = implRow.Item(0).ToString
                            Next
                        End If

                    Else

                        For Each implRow As DataRow In mConfigDataSet.Tables("Groups").Rows()
                            If groups Is Nothing Then
                                ReDim groups(0)
                            Else
                                ReDim Preserve groups(groups.Length)
                            End If
                            groups(groups.Length - 1) = implRow.Item("Group").ToString
                        Next
                    End If

                End If

                ' The Misc table is optional; without it PRIVACYMASK keeps its default of True.
                If Not mConfigDataSet.Tables("Misc") Is Nothing Then
                    PRIVACYMASK = mConfigDataSet.Tables("Misc").Rows(0).Item("PrivacyMask")
                End If

                Dim ds As New DataSet
                ' costplan.xml has no existence check, so a missing file makes readConfigFile
                ' return False through the Catch.
                ds.ReadXml(appPath & "costplan.xml")

                costplan = New CostPlanObj

                costplan.Plan0_Cost = CDec(ds.Tables("Plan0").Rows(0).Item("Cost"))
                costplan.Plan0_SR = CDec(ds.Tables("Plan0").Rows(0).Item("SR"))
                costplan.Plan1_Cost = CDec(ds.Tables("Plan1").Rows(0).Item("Cost"))
                costplan.Plan1_SR = CDec(ds.Tables("Plan1").Rows(0).Item("SR"))
                costplan.Plan2_Cost = CDec(ds.Tables("Plan2").Rows(0).Item("Cost"))
                costplan.Plan2_SR = CDec(ds.Tables("Plan2").Rows(0).Item("SR"))
                costplan.Plan3_Cost = CDec(ds.Tables("Plan3").Rows(0).Item("Cost"))
                costplan.Plan3_SR = CDec(ds.Tables("Plan3").Rows(0).Item("SR"))

                ' Personal plans are optional; when present, every row is copied and the array is
                ' then ordered by PersComparer.
                If Not ds.Tables("PersPlan") Is Nothing Then
                    ' Count - 1 as the upper bound gives exactly one slot per PersPlan row.
                    ReDim costplan.Pers(ds.Tables("PersPlan").Rows.Count - 1)
                    Dim cnt As Integer = 0
                    For Each rw As DataRow In ds.Tables("PersPlan").Rows
                        costplan.Pers(cnt) = New PlanPers
                        costplan.Pers(cnt).Desc = rw("Desc")
                        costplan.Pers(cnt).Mask = rw("Mask")
                        costplan.Pers(cnt).Type = rw("Type")
                        costplan.Pers(cnt).Cost = rw("Cost")
                        costplan.Pers(cnt).SR = rw("SR")
                        cnt += 1
                    Next
                    Dim comp As New PersComparer
                    Array.Sort(costplan.Pers, comp)
                End If

                result = True

            Catch ex As Exception

                EvtLog.WriteEntry("Errore: " & ex.Message, EventLogEntryType.Error, EvLogId.UnhandledException)

                result = False

            End Try

        Else

            EvtLog.WriteEntry("File di configurazione non trovato (" & appPath & "config.xml).", EventLogEntryType.Error, EvLogId.ConfigFileNotFound)

        End If

        Return result

    End Function

    ''' <summary>
    ''' AutoPurgeDB and DBDaysToKeep are required; RoomManagement is read only when present,
    ''' otherwise _roomMgmtEnabled stays False.
    ''' </summary>
    Private Function readModHotelConfigFile() As Boolean
        Dim result As Boolean = False
        Try

            Dim ds As New DataSet
            ds.ReadXml(appPath & "modhotel.xml")

            ModHotelautoPurgeDB = CBool(ds.Tables("configuration").Rows(0).Item("AutoPurgeDB"))
            ModHotelDBDaysToKeep = CInt(ds.Tables("configuration").Rows(0).Item("DBDaysToKeep"))
            If ds.Tables("configuration").Columns.Contains("RoomManagement") Then
                _roomMgmtEnabled = CBool(ds.Tables("configuration").Rows(0).Item("RoomManagement"))
            End If

            result = True

        Catch ex As Exception
            Logger.WriteLog("ERRORE: SMDRAppSvc->ReadModHotelConfig() exception: " & ex.Message, LogLevels.LevelError)
            result = False
        End Try

        Return result
    End Function

#End Region

#Region "Clients"

    ''' <summary>
    ''' Clients added here are timed out by SentinelRoutine based on their lastAction.
    ''' </summary>
    Public Shared Sub registerClient(ByVal client As ConnectedClient)
        clients.Add(client)
    End Sub

    ''' <summary>
    ''' The Contains check turns a second removal of the same client into a no-op, so Dispose runs
    ''' once per client.
    ''' </summary>
    Public Shared Sub removeClient(ByVal client As ConnectedClient)
        If clients.Contains(client) Then
            clients.Remove(client)
            client.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Iterating over ToArray lets Remove change the list without breaking the loop.
    ''' </summary>
    Public Shared Sub removeAllClients()
        For Each c In clients.ToArray()
            clients.Remove(c)
            c.Dispose()
        Next
    End Sub

#End Region

#Region "Utility Functions"

    ''' <summary>
    ''' The lock makes taking and returning the new timestamp one step, so concurrent callers each
    ''' get the value they stored.
    ''' </summary>
    Public Shared Function updateTimeStamp() As Long
        SyncLock loM
            LastTS = getTimeStamp()
            Return LastTS
        End SyncLock
    End Function

#End Region

#Region "Other Functions"

    ''' <summary>
    ''' Reads keys from license.xml in the Windows Forms startup path. Missing nodes leave the
    ''' fields as they were, and any load error is swallowed, so checkLicense then validates
    ''' whatever values are present.
    ''' </summary>
    Private Sub loadLicenseKey()

        Dim app_path As String = System.Windows.Forms.Application.StartupPath
        If System.IO.File.Exists(app_path & "\license.xml") Then
            Try

                Dim xmlDocument As XmlDocument = New XmlDocument()
                ' With no XmlResolver, external entities and DTDs referenced by the file are not
                ' fetched while it loads.
                xmlDocument.XmlResolver = Nothing
                xmlDocument.Load(app_path & "\license.xml")

                Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("/Settings/LicenseKey")
                If Not xmlNode Is Nothing Then
                    _LicenseKey = xmlNode.InnerText
                End If

                xmlNode = xmlDocument.SelectSingleNode("/Settings/ActivationKey")
                If Not xmlNode Is Nothing Then
                    _ActivationKey = xmlNode.InnerText
                End If

                xmlNode = xmlDocument.SelectSingleNode("/Settings/ActivationHardwareId")
                If Not xmlNode Is Nothing Then
                    _HardwareID = xmlNode.InnerText
                End If

                xmlNode = xmlDocument.SelectSingleNode("/Settings/Modules/Mod_Hotel/LicenseKey")
                If Not xmlNode Is Nothing Then
                    ModHotelLicenseKey = xmlNode.InnerText
                End If

                xmlNode = xmlDocument.SelectSingleNode("/Settings/Modules/Mod_Hotel/ActivationKey")
                If Not xmlNode Is Nothing Then
                    ModHotelActivationKey = xmlNode.InnerText
                End If

            Catch ex As Exception
            End Try

        End If

    End Sub

#End Region

End Class
End Namespace
