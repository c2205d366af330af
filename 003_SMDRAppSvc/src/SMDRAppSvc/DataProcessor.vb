' Reads fixed-width call-detail lines from data files in the application folder, parses each into
' a call record or hotel activity, classifies and prices outgoing calls from a cost plan, and
' stores the results through CallDatabase. init stores the configuration in shared fields,
' prepares the database and subscribes ProcessData to the connector's dataReady event. ProcessData
' then drains every matching file line by line, calling func_registerCalls for each line.
' func_registerCalls locates the record start, validates it with func_chkDatatype, and returns a
' CallObj or Nothing. Database busy errors are retried up to ten times with a one-second pause.
Imports System.IO
Imports System.Linq
Imports System.Collections.Generic
Imports System.Data.SqlServerCe
Imports SMDRAppSvc.Module1
Imports SmdrAppSupport.DatabaseModule
Imports SmdrAppSupport.LoggingHelpers


Namespace SMDRAppSvc
''' <summary>
''' Holds only shared members, so all callers use one set of state. init must run before any
''' dataReady event reaches ProcessData, because ProcessData reads _PBXConn, _GroupArr, _LocalPrefix
''' and _CostPlan, which are set there.
''' </summary>
Public Class DataProcessor

    Private Shared DBConn As SqlCeConnection
    Private Shared _ConnString As String
    Private Shared DBObj As CallDatabase
    Private Shared _FullDBPath As String
    ''' <summary>
    ''' Group extensions passed to func_isGroup; a group source changes how incoming and missed
    ''' calls are stored.
    ''' </summary>
    Private Shared _GroupArr() As String
    ''' <summary>
    ''' Leading digits that make a dialled number starting with 0 URBANA rather than INTERURBANA.
    ''' </summary>
    Private Shared _LocalPrefix As String
    ''' <summary>
    ''' Rates used by func_registerCalls: Pers entries are matched first by dial mask, then the
    ''' PlanN_Cost and PlanN_SR pairs are chosen by call class.
    ''' </summary>
    Private Shared _CostPlan As CostPlanObj
    Private Shared _PBXConn As IPBXConnector
    ''' <summary>
    ''' Last stored call, reloaded by id before each new record so that a line identical to the
    ''' previous insert is skipped.
    ''' </summary>
    Private Shared _LastCallReg As CallObj
    ''' <summary>
    ''' Set when a hotel activity is recorded; reset for each file and checked after that file so
    ''' updateTimeStamp runs once.
    ''' </summary>
    Private Shared _PostCallDue As Boolean
    ''' <summary>
    ''' True while ProcessData runs, exposed through Processing.
    ''' </summary>
    Private Shared _Processing As Boolean = False

    ''' <summary>
    ''' Serialises the database-initialization check and attempt in init.
    ''' </summary>
    Private Shared InitLock As New Object

    ''' <summary>
    ''' Returns the Boolean boxed as Object, so callers must cast or compare it accordingly.
    ''' </summary>
    Public Shared ReadOnly Property Processing() As Object
        Get
            Return _Processing
        End Get
    End Property

    ' initialize data processor
    Public Shared Sub init(ByVal DBPath As String, _
                           ByVal groups() As String, _
                           ByVal LocalPrefix As String, _
                           ByVal CostPlan As CostPlanObj, _
                           ByVal PBXConn As IPBXConnector)

        ' Configuration is stored before the DEBUG branch, so both paths and every later
        ' ProcessData call see the same values.
        _FullDBPath = DBPath
        _GroupArr = groups
        _LocalPrefix = LocalPrefix
        _CostPlan = CostPlan
        _PBXConn = PBXConn

        If Not DEBUG Then
            SyncLock InitLock
                ' When the database is already initialized, only the handler is attached in the
                ' Else branch; otherwise initialization is attempted with retries.
                If Not CallDatabase.IsInitialized Then
                    ' try to initialize database
                    Logger.WriteLog("DEBUG: Tentativo di inizializzare il database " & _FullDBPath, LogLevels.LevelDebug)
                    Dim exitloop1 As Boolean = False
                    Dim retry As Integer = 10
                    ' Up to ten attempts: a DBBusyException decrements retry, sets exitloop1 and
                    ' waits one second, while any pass without that exception leaves exitloop1
                    ' False and ends the loop. A False result from InitDatabase also ends it,
                    ' without attaching the handler or setting CRITICAL.
                    Do
                        Try

                            If CallDatabase.InitDatabase(_FullDBPath, _GroupArr) Then
                                ' successfully initialized database
                                Logger.WriteLog("INFO: DBObj.InitDB() - Database inizializzato correttamente.", LogLevels.LevelInfo)
                                Dim exitloop2 As Boolean = False
                                Dim retry2 As Integer = 10

                                ' Loads the row named by LastDBID into _LastCallReg with the same
                                ' ten-try busy retry; if every try is busy, _LastCallReg keeps its
                                ' previous value and the handler is still attached.
                                Do
                                    Try
                                        _LastCallReg = CallDatabase.GetCallById(LastDBID)
                                        exitloop2 = False

                                    Catch ex As DBBusyException
                                        retry2 -= 1
                                        exitloop2 = True
                                        Threading.Thread.Sleep(1000)

                                    End Try

                                    If exitloop2 = False Or retry2 = 0 Then
                                        Exit Do
                                    End If
                                Loop

                                ' ProcessData is attached only after the database is ready, so no
                                ' data file is read against an uninitialized database.
                                AddHandler _PBXConn.dataReady, AddressOf ProcessData
                                exitloop1 = False

                            End If

                        Catch ex As DBBusyException
                            retry -= 1
                            exitloop1 = True
                            Threading.Thread.Sleep(1000)

                        End Try

                        If exitloop1 = False Or retry = 0 Then
                            Exit Do
                        End If
                    Loop

                    ' exitloop1 is still True only when the last of the ten attempts also hit
                    ' DBBusyException.
                    If exitloop1 Then
                        ' failed to initialize database
                        Logger.WriteLog("ERRORE: DBObj.InitDB() - Non è stato possibile inizializzare il database.", LogLevels.LevelError)
                        ' CRITICAL is set and the sub returns with no handler attached, so
                        ' dataReady does not trigger ProcessData.
                        CRITICAL = True
                        Exit Sub
                    End If

                Else
                    AddHandler _PBXConn.dataReady, AddressOf ProcessData
                End If

            End SyncLock
        Else ' debug version
            ' In DEBUG mode no event is awaited: ProcessData runs once, synchronously, right after
            ' initialization.
            If CallDatabase.InitDatabase(_FullDBPath, _GroupArr) Then
                ProcessData()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Handler for dataReady. It detaches itself on entry so that events raised during a run do not
    ''' start a second run, and it is attached again at the end. The file work happens while holding
    ''' DataFileLocker, so other code that locks the same object cannot touch the files meanwhile.
    ''' </summary>
    Private Shared Sub ProcessData()

        RemoveHandler _PBXConn.dataReady, AddressOf ProcessData
        _Processing = True

        SyncLock DataFileLocker

            Dim FilesPath As String = getAppPath()
            Dim di As DirectoryInfo = New DirectoryInfo(FilesPath)

            ' Every file in the application folder whose name starts with ShortDataFileName is
            ' drained in turn; File.Exists guards against a file removed after the listing.
            For Each fi As FileInfo In di.GetFiles(ShortDataFileName & "*")
                Dim DataRaw As List(Of Byte)


                If File.Exists(fi.FullName) Then
                    Try
                        ' Reset per file so updateTimeStamp runs only for a file that produced a
                        ' hotel activity.
                        _PostCallDue = False

                        DataRaw = File.ReadAllBytes(fi.FullName).ToList

                        ' Loops while at least 82 bytes remain, enough for an 80-character record
                        ' plus CR LF; a shorter tail stays in the file for a later run. For
                        ' example, with 81 bytes left the loop stops and those bytes remain on
                        ' disk.
                        Do While DataRaw.Count >= 82


                            ' Position of the first CR (byte 13). Without one the line is
                            ' incomplete, so processing of this file stops and its bytes are kept.
                            Dim EOLPos As Integer = DataRaw.IndexOf(Byte.Parse("13"))
                            If EOLPos = -1 Then
                                ' no EOL
                                Exit Do
                            End If

                            ' CRLF records whether an LF (byte 10) follows the CR, so the removal
                            ' below drops one or two terminator bytes.
                            Dim CRLF As Boolean = False
                            If EOLPos < DataRaw.Count - 1 Then
                                If DataRaw.Item(EOLPos + 1).ToString = "10" Then
                                    CRLF = True
                                End If
                            End If


                            ' Only the bytes before the CR are decoded, as ASCII, into the line
                            ' handed to func_registerCalls.
                            Dim DataString As String = System.Text.Encoding.ASCII.GetString(DataRaw.ToArray, 0, EOLPos)

                            Dim CallReg As CallObj = Nothing

                            ' Up to ten tries, and only DBBusyException is retried. Other
                            ' exceptions, such as BadDataTypeException or the DBWriteException
                            ' from EnsureExtension, leave this loop at once and are handled by the
                            ' Catch blocks that cover the whole file.
                            Dim retry As Integer = 10
                            Dim exitloop As Boolean = False
                            Do
                                Try
                                    CallReg = func_registerCalls(DataString)
                                    exitloop = False

                                Catch ex As DBBusyException
                                    Logger.WriteLog("DEBUG: DBBusyException. Retry n. " & retry, LogLevels.LevelDebug)
                                    Threading.Thread.Sleep(1000)
                                    retry -= 1
                                    exitloop = True

                                End Try

                                If exitloop = False Or retry = 0 Then Exit Do

                            Loop

                            ' exitloop is still True only after ten consecutive busy errors.
                            ' CallReg is then Nothing, and the line is removed below like any
                            ' unrecognised line.
                            If exitloop Then
                                Logger.WriteLog("ERRORE: Violazione di condivisione a livello di file. Il file potrebbe essere in uso in un altro processo. (" & DataFileName & ")", LogLevels.LevelDebug)
                            End If


                            ' Nothing means no record was produced: an unrecognised line, a hotel
                            ' activity, or a filtered call.
                            If Not CallReg Is Nothing Then


                                ' str1 and str2 are only short labels for the log line below.
                                Dim str1 As String = ""
                                Select Case CallReg.Type1
                                    Case Type1.INTERNA
                                        str1 = "INT"
                                    Case Type1.ENTRANTE
                                        str1 = "ENT"
                                    Case Type1.USCENTE
                                        str1 = "USC"
                                    Case Type1.PERSA
                                        str1 = "PER"
                                End Select

                                Dim str2 As String = ""
                                Select Case CallReg.Type2
                                    Case Type2.SCONOSCIUTA
                                        str2 = "SCONOSCIUTA"
                                    Case Type2.URBANA
                                        str2 = "URBANA"
                                    Case Type2.INTERURBANA
                                        str2 = "INTERURBANA"
                                    Case Type2.INTERNAZIONALE
                                        str2 = "INTERNAZIONALE"
                                    Case Type2.CELLULARE
                                        str2 = "CELLULARE"
                                    Case Type2.ALTRO
                                        str2 = "ALTRO"
                                End Select

                                Dim DuplicatedReg As Boolean = False

                                ' The row stored last is reloaded by LastDBID and compared on six
                                ' fields; cost, account code and trunk flag are not compared. When
                                ' LastDBID is Nothing, no duplicate check is made.
                                If Not LastDBID Is Nothing Then
                                    _LastCallReg = CallDatabase.GetCallById(LastDBID)

                                    If Not _LastCallReg Is Nothing Then
                                        ' avoid duplicate
                                        If CallReg.DateTime = _LastCallReg.DateTime _
                                        And CallReg.Ext = _LastCallReg.Ext _
                                        And CallReg.CentralOffice = _LastCallReg.CentralOffice _
                                        And CallReg.DialNumber = _LastCallReg.DialNumber _
                                        And CallReg.Duration = _LastCallReg.Duration _
                                        And CallReg.Type1 = _LastCallReg.Type1 Then

                                            DuplicatedReg = True
                                        End If

                                    End If

                                End If

                                If Not DuplicatedReg Then
                                    Logger.WriteLog(String.Format("INFO: Nuova reg.: {0} - {1,-15} - Numero: {2,-15} EXT: {3,5}  T: {4,5}  Costo: {5,5} TR: {6,2} CO: {7,2} Acc: {8}", _
                                                      str1, str2, CallReg.DialNumber, CallReg.Ext, CallReg.Duration, CallReg.Cost, IIf(CallReg.IsTrunkCall, "SI", ""), CallReg.CentralOffice, CallReg.ACCCode), LogLevels.LevelInfo)

                                    ' Same ten-try busy retry as the parsing step. LastDBID takes
                                    ' the new id and becomes the reference for the next duplicate
                                    ' check.
                                    retry = 10
                                    exitloop = False
                                    Do
                                        Try
                                            LastDBID = CallDatabase.InsertCall(CallReg)
                                            exitloop = False

                                        Catch ex As DBBusyException
                                            Logger.WriteLog("DEBUG: DBBusyException. Retry n. " & retry, LogLevels.LevelDebug)
                                            Threading.Thread.Sleep(1000)
                                            retry -= 1
                                            exitloop = True

                                        End Try

                                        If exitloop = False Or retry = 0 Then Exit Do

                                    Loop

                                    Logger.WriteLog("DEBUG: Reg ID: " & LastDBID.ToString, LogLevels.LevelDebug)

                                    ' Having no id after the retries throws DBWriteException,
                                    ' which is caught for the whole file. The loop then ends
                                    ' before the line is removed, so the line stays in the file
                                    ' and is tried again on the next run.
                                    If LastDBID Is Nothing Then
                                        Throw New DBWriteException("DBObj.PushData() - Inserimento dati nel database non riuscito.")
                                    End If

                                Else
                                    Logger.WriteLog("DEBUG: Duplicated registration detected. Skipped.", LogLevels.LevelDebug)
                                End If

                            End If

                            ' Drops the line just handled, its CR and, if present, its LF from the
                            ' buffer. Example: with EOLPos 80 and CRLF, 82 bytes are removed.
                            DataRaw.RemoveRange(0, EOLPos + 1 + IIf(CRLF, 1, 0))

                            ' The remaining bytes are written back after every line, so lines
                            ' already stored are not read again if processing stops later, and an
                            ' emptied file is deleted. A write error is only logged, and parsing
                            ' continues from the in-memory buffer.
                            Try
                                If DataRaw.Count > 0 Then
                                    Dim stream As New FileStream(fi.FullName, FileMode.Create)
                                    stream.Write(DataRaw.ToArray, 0, DataRaw.Count)
                                    stream.Close()

                                Else
                                    fi.Delete()

                                End If

                            Catch ex As IOException
                                Logger.WriteLog("ERRORE: DataProcessor->ProcessData() - Scrittura del file di dati non riuscita.", LogLevels.LevelError)

                            End Try

                        Loop

                        ' Runs once per file, after its lines, and only when a hotel activity was
                        ' recorded.
                        If _PostCallDue Then
                            updateTimeStamp()
                        End If


                    Catch ex As BadDataTypeException
                        Logger.WriteLog("ERRORE: Il tipo di dati non è corretto. Per le centrali Panasonic il tipo corretto è il TypeA.", LogLevels.LevelError)
                        If File.Exists(fi.FullName) Then
                            Try
                                fi.Delete()
                            Catch ex2 As Exception
                                Logger.WriteLog("ERRORE: DataProcessor->ProcessData() - Errore durante la cancellazione del file di dati.", LogLevels.LevelError)
                            End Try
                        End If

                        CRITICAL = True

                    Catch ex As DBWriteException
                        Logger.WriteLog("ERRORE: " & ex.Message, LogLevels.LevelError)

                    Catch ex As Exception
                        Logger.WriteLog("ERRORE: DataProcessor->ProcessData() Exception: " & ex.Message, LogLevels.LevelError)

                    End Try

                End If
            Next


            ' In DEBUG mode DEBUGDATA is parsed once and the sub returns from inside the lock,
            ' skipping the reset of _Processing and the re-attach below.
            If DEBUG Then
                func_registerCalls(DEBUGDATA)
                Exit Sub
            End If

        End SyncLock

        ' Cleared and re-attached only on the normal path, after all files are processed.
        _Processing = False
        AddHandler _PBXConn.dataReady, AddressOf ProcessData

    End Sub


    ' register calls
    Private Shared Function func_registerCalls(ByVal DataString As String) As CallObj
        ' Returns Nothing for unparsable, header, hotel and filtered lines; a stored call is
        ' returned from inside the loop. The first offset that matches the fixed pattern of
        ' digits, slashes and spaces sets the record start.
        Dim RetReg As CallObj = Nothing

        If Not DataString Is Nothing Then

            If DataString.Length < 80 Then
                'bad data
            Else
                ' Tries each start offset, so leading noise before the date is skipped. Example:
                ' three junk characters before the date give a match at i = 3, and the record is
                ' cut from there.
                For i As Integer = 0 To DataString.Length - 1

                    ' Stops as soon as fewer than 80 characters remain from i. This also keeps
                    ' every Substring in the test below, up to offset i+65, inside the string.
                    If (DataString.Length - i) < 80 Then '80 è la lunghezza minima 5 e sufficente per tutti i tipi di dati
                        ' non ci sono abbastazna caratteri per esaminare questo punto,
                        ' inutile continuare l'esplorazione
                        Return Nothing
                    End If

                    ' Layout matched here and sliced below: date at 0-7 with slashes at 2 and 5,
                    ' time from 9, extension 17-21, central office 23-24, dialled number 26-50,
                    ' ring 52-55, duration 57-64, account code 66-75, flag 77-79.
                    If IsNumeric(DataString.Substring(i, 1)) _
                    And DataString.Substring(i + 2, 1) = "/" _
                    And DataString.Substring(i + 5, 1) = "/" _
                    And DataString.Substring(i + 8, 1) = " " _
                    And DataString.Substring(i + 14, 1) = " " _
                    And DataString.Substring(i + 22, 1) = " " _
                    And DataString.Substring(i + 25, 1) = " " _
                    And DataString.Substring(i + 56, 1) = " " _
                    And DataString.Substring(i + 65, 1) = " " Then

                        ' From here on, all offsets are relative to the record start.
                        DataString = DataString.Substring(i)

                        Logger.WriteLog("DEBUG: Processing: (" & i & "," & DataString.Length & ") [" & DataString & "]", LogLevels.LevelDebug)

                        ' check datatype
                        If Not func_chkDatatype(DataString) Then
                            ' datatype non corretta
                            Throw New BadDataTypeException
                        End If

                        ' estrazione dati
                        Dim dateText As String = Trim(DataString.Substring(0, 8))
                        Dim timeText As String = Trim(DataString.Substring(9, 7))
                        Dim ext As String = Trim(DataString.Substring(17, 5))
                        Dim co As String = Trim(DataString.Substring(23, 2))
                        Dim dialnumber As String = Trim(DataString.Substring(26, 25))
                        Dim ring As String = Trim(DataString.Substring(52, 4))
                        Dim dur As String = Trim(DataString.Substring(57, 8))
                        Dim accc As String = Trim(DataString.Substring(66, 10))
                        Dim tr As String = Trim(DataString.Substring(77, 3))

                        Dim CallReg As CallObj = Nothing

                        ' get internal extension

                        Dim isGr As Boolean = func_isGroup(ext, _GroupArr)

                        ' The extension is registered before anything else, even for lines later
                        ' filtered out. A failure throws DBWriteException, which is not retried
                        ' and ends processing of the file.
                        If Not CallDatabase.EnsureExtension(ext, isGr) Then
                            Throw New DBWriteException("DBObj.checkExt() - Inserimento dati nel database non riuscito.")
                        End If

                        ' check if is cost data
                        If co = Nothing And dur = Nothing Then

                            ' è un dato modulo di attività alberghiero
                            If ModHotelEnabled Then
                                ' An empty central office and an empty duration mark a non-call
                                ' line. The upper-cased dialled-number field names the hotel
                                ' activity, and each success sets _PostCallDue. Any other text, or
                                ' a disabled hotel module, records nothing, and the Exit For below
                                ' returns Nothing in every case.
                                Select Case dialnumber.ToUpper

                                    Case "CHECK IN" ' attività check-in
                                        If CallDatabase.RegisterCheckIn(ext, CDate(dateText & " " & timeText)) Then
                                            _PostCallDue = True
                                            Logger.WriteLog("INFO: New Hotel Act.: Check in (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelInfo)

                                        Else
                                            Logger.WriteLog("ERRORE: Hotel mod. - Act. Check in (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelError)

                                        End If

                                    Case "CHECK OUT" ' attività check-out
                                        If CallDatabase.RegisterCheckOut(ext, CDate(dateText & " " & timeText)) Then
                                            _PostCallDue = True
                                            Logger.WriteLog("INFO: New Hotel Act.: Check out (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelInfo)

                                        Else
                                            Logger.WriteLog("ERRORE: Hotel mod. - Act. Check out (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelError)

                                        End If

                                    Case "TIMED REMINDER/START" ' attività timed reminder start
                                        If CallDatabase.RegisterTimedReminder(ext, CDate(dateText & " " & timeText)) Then
                                            _PostCallDue = True
                                            Logger.WriteLog("INFO: New Hotel Act.: Timed Reminder Start (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelInfo)

                                        Else
                                            Logger.WriteLog("ERRORE: Hotel mod. - Act. Timed Reminder Start (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelError)

                                        End If


                                    Case "TIMED REMINDER/ANSWER" ' attività timed reminder answered
                                        ' UpdateTimedReminderStatus returns a nullable value:
                                        ' Nothing means failure, and status 1 is passed for an
                                        ' answered reminder.
                                        Dim cres As Integer? = Nothing
                                        cres = CallDatabase.UpdateTimedReminderStatus(ext, CDate(dateText & " " & timeText), 1)
                                        If Not cres Is Nothing Then
                                            _PostCallDue = True
                                            Logger.WriteLog("INFO: New Hotel Act.: Timed Reminder Answered (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelInfo)

                                        Else
                                            Logger.WriteLog("ERRORE: Hotel mod. - Act. Timed Reminder Answered (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelError)

                                        End If

                                    Case "TIMED REMINDER/NO ANSWER" ' attività timed reminder not answered
                                        Dim cres As Integer? = Nothing
                                        ' Status 2 is passed for no answer, and the returned value
                                        ' is also handed to InsertAlert.
                                        cres = CallDatabase.UpdateTimedReminderStatus(ext, CDate(dateText & " " & timeText), 2)
                                        If Not cres Is Nothing Then
                                            _PostCallDue = True
                                            Logger.WriteLog("INFO: New Hotel Act.: Timed Reminder Not answered (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelInfo)

                                            If CallDatabase.InsertAlert(CDate(dateText & " " & timeText), 2, 0, ext, "Sveglia non risposta.", CInt(cres)) Then
                                                Logger.WriteLog("INFO: New Hotel Act.: New Not answered alert (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelInfo)

                                            Else
                                                Logger.WriteLog("ERRORE: Hotel mod. - Act. New Not answered alert (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelError)

                                            End If
                                        Else
                                            Logger.WriteLog("ERRORE: Hotel mod. - Act. Timed Reminder Not answered (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelError)

                                        End If

                                    Case "ROOMREADY" ' attività room ready
                                        ' ROOMREADY is acted on only when roomMgmtEnabled is also
                                        ' set. InsertAlert then gets -1 where the reminder case
                                        ' passes the returned value.
                                        If roomMgmtEnabled Then

                                            If CallDatabase.UpdateRoomStatus(ext) Then
                                                _PostCallDue = True
                                                Logger.WriteLog("INFO: New Hotel Act.: Room set to ready (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelInfo)

                                                If CallDatabase.InsertAlert(CDate(dateText & " " & timeText), 0, 1, ext, "Camera pronta.", -1) Then
                                                    Logger.WriteLog("INFO: New Hotel Act.: New room ready alert (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelInfo)

                                                Else
                                                    Logger.WriteLog("ERRORE: Hotel mod. - Act. New room ready alert (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelError)

                                                End If

                                            Else
                                                Logger.WriteLog("ERRORE: Hotel mod. - Act. Room set to ready (Room: " & ext & "; Date: " & dateText & " " & timeText & ")", LogLevels.LevelError)

                                            End If
                                        End If
                                End Select
                            End If

                            ' Ends the scan with RetReg still Nothing, so a non-call line yields
                            ' no CallObj.
                            Exit For
                        End If

                        Logger.WriteLog("DEBUG: Group check: " & isGr.ToString, LogLevels.LevelDebug)

                        Dim prefix As String = ""

                        ' fix for Panasonic TDES
                        If dialnumber.Length > 2 Then
                            ' A number of the form <D>...<I>digits is cut to the text after the
                            ' last '>' when that '>' closes <I>. Example: <D>123<I>0612345 becomes
                            ' 0612345, whose prefix 061 then falls to the outgoing branch.
                            If dialnumber.Substring(0, 3) = "<D>" And dialnumber.Contains("<I>") Then
                                Dim nc As Integer = dialnumber.LastIndexOf(">")
                                If nc > 0 Then
                                    If dialnumber.ElementAt(nc - 1) = "I" Then
                                        dialnumber = dialnumber.Substring(nc + 1)
                                    End If
                                End If
                            End If

                            ' Numbers of two characters or fewer keep an empty prefix and go to
                            ' the outgoing branch.
                            prefix = dialnumber.Substring(0, 3)
                        End If

                        ' The prefix decides the direction: <D> lines that were not rewritten and
                        ' EXT lines are discarded, <I> means incoming or missed, and anything else
                        ' is outgoing.
                        Select Case prefix
                            Case "<D>" ' registrazione outgoing secondaria
                                Return Nothing
                            Case "EXT" ' è il numero dell'EXT ritornato dal centralino
                                Return Nothing
                            Case "<I>" ' è una chiamata in entrata, il numero chiamante è nel DialNumber
                                CallReg = New CallObj

                                ' The NA flag marks the call missed, whatever the extension or
                                ' group.
                                If tr = "NA" Then
                                    ' traccia non abilitata
                                    CallReg.Type1 = Type1.PERSA
                                    CallReg.DialNumber = dialnumber.Substring(3)
                                Else
                                    ' Exit For reaches the final Return of RetReg, so this also
                                    ' yields Nothing.
                                    If ext = Nothing Then
                                        ' ho la chiamata in arrivo, ma non il numero di interno a cui è stata indirizzata.
                                        ' ignoro questa riga.
                                        Exit For
                                    End If

                                    If isGr Then
                                        ' se proveniente dal gruppo la ignoro
                                        Return Nothing
                                    End If

                                    CallReg.Type1 = Type1.ENTRANTE
                                    CallReg.DialNumber = dialnumber.Substring(3)
                                End If

                            Case Else ' è una chiamata in uscita
                                ' Outgoing calls need an extension and a dialled number starting
                                ' with a digit; anything else returns Nothing.
                                If ext = Nothing Then
                                    ' è una chiamata in uscita a cui non è stato assegnato un interno, è inattendibile.
                                    Return Nothing
                                End If

                                If dialnumber.Length > 0 Then
                                    If IsNumeric(dialnumber.Substring(0, 1)) Then
                                        CallReg = New CallObj
                                        CallReg.Type1 = Type1.USCENTE
                                        CallReg.DialNumber = dialnumber
                                    Else
                                        ' numero non standard
                                        Return Nothing
                                    End If

                                Else
                                    ' numero non visibile
                                    Return Nothing
                                End If
                        End Select

                        ' Only an <I> line with nothing after the marker reaches here with an
                        ' empty number. The classification below also runs for incoming and missed
                        ' calls, while cost is computed only for outgoing ones.
                        If CallReg.DialNumber <> Nothing Then
                            '***  classifica chiamata in uscita  ***

                            Dim isPers As Boolean = False
                            Dim persIDX As Integer = -1

                            ' The first personal-plan mask that matches wins. A mask with '*'
                            ' after its first character is a prefix: its last character is
                            ' dropped, and the rest is compared with the start of the number.
                            ' Otherwise the whole number must equal the mask. Example: mask 0612*
                            ' matches 0612999 through the prefix 0612.
                            If Not _CostPlan.Pers Is Nothing Then
                                For Each plan In _CostPlan.Pers
                                    Dim mask As String = ""

                                    If plan.Mask.IndexOf("*") > 0 Then
                                        mask = plan.Mask.Substring(0, plan.Mask.Length - 1)
                                        If mask.Length <= CallReg.DialNumber.Length Then
                                            If CallReg.DialNumber.Substring(0, mask.Length) = mask Then
                                                ' trovato un numero uguale a quello in rubrica
                                                isPers = True
                                                persIDX = Array.IndexOf(_CostPlan.Pers, plan)
                                                Exit For
                                            End If
                                        End If


                                    Else
                                        If CallReg.DialNumber = plan.Mask Then
                                            ' trovato un numero uguale a quello in rubrica
                                            isPers = True
                                            persIDX = Array.IndexOf(_CostPlan.Pers, plan)
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If

                            If isPers Then ' è una chiamata persistente
                                CallReg.Type2 = _CostPlan.Pers(persIDX).Type

                            Else
                                ' è una chiamata in uscita generica
                                CallReg.Type2 = Type2.SCONOSCIUTA
                                ' Numbers longer than 3 that start with 00, other than 0039, are
                                ' INTERNAZIONALE. A 0039 prefix is removed for the tests and
                                ' restored afterwards. Then a leading 0 gives URBANA when the
                                ' number starts with _LocalPrefix and INTERURBANA otherwise, a
                                ' leading 3 gives CELLULARE, and any other character gives ALTRO.
                                ' One-character numbers stay SCONOSCIUTA.
                                If CallReg.DialNumber.Length > 0 Then
                                    If CallReg.DialNumber.Length > 1 Then
                                        If CallReg.DialNumber.Length > 3 _
                                        AndAlso CallReg.DialNumber.Substring(0, 2) = "00" _
                                        AndAlso CallReg.DialNumber.Substring(0, 4) <> "0039" Then
                                            CallReg.Type2 = Type2.INTERNAZIONALE

                                        Else
                                            Dim localcorrected As Boolean = False
                                            If CallReg.DialNumber.Length > 3 Then
                                                If CallReg.DialNumber.Substring(0, 4) = "0039" Then
                                                    localcorrected = True
                                                    CallReg.DialNumber = CallReg.DialNumber.Substring(4)
                                                End If
                                            End If

                                            If CallReg.DialNumber.Substring(0, 1) = "0" Then
                                                ' Example with _LocalPrefix 02: 0039021234 is tested
                                                ' as 021234, classed URBANA, and stored again as
                                                ' 0039021234.
                                                If CallReg.DialNumber.Length >= _LocalPrefix.Length Then
                                                    If CallReg.DialNumber.Substring(0, _LocalPrefix.Length) = _LocalPrefix Then
                                                        CallReg.Type2 = Type2.URBANA
                                                    End If
                                                End If

                                                If CallReg.Type2 = Type2.SCONOSCIUTA Then
                                                    CallReg.Type2 = Type2.INTERURBANA
                                                End If

                                            ElseIf CallReg.DialNumber.Substring(0, 1) = "3" Then
                                                CallReg.Type2 = Type2.CELLULARE

                                            Else
                                                CallReg.Type2 = Type2.ALTRO

                                            End If

                                            If localcorrected Then
                                                CallReg.DialNumber = "0039" & CallReg.DialNumber
                                            End If
                                        End If
                                    End If

                                End If
                            End If

                            'END chiamata in uscita

                            If CallReg.Type2 = Type2.SCONOSCIUTA Then
                                Logger.WriteLog("DEBUG: Chiamata sconosciuta. DialNumber: " & dialnumber, LogLevels.LevelDebug)
                            End If

                            If dur <> Nothing Then
                                ' Duration in seconds from hh:mm'ss, needed here because the cost
                                ' below uses it. Example: 00:03'25 gives 205. It is set again from
                                ' the same field further down.
                                CallReg.Duration = CInt(dur.Substring(0, 2)) * 3600 + CInt(dur.Substring(3, 2)) * 60 + CInt(dur.Substring(6, 2))
                            End If

                            CallReg.Cost = Nothing
                            ' The TR flag is needed here: a TR call carries no fixed charge (SR).
                            CallReg.IsTrunkCall = (tr = "TR")

                            ' Only outgoing calls are priced, from a personal plan's rate or from
                            ' the plan for URBANA, INTERURBANA, INTERNAZIONALE or CELLULARE, with
                            ' SR added unless the call is a trunk call. ALTRO and SCONOSCIUTA
                            ' outgoing calls keep Cost Nothing.
                            If CallReg.Type1 = Type1.USCENTE Then

                                If isPers Then
                                    CallReg.Cost = func_getCost(_CostPlan.Pers(persIDX).Cost, CallReg.Duration)

                                    If Not CallReg.IsTrunkCall Then
                                        CallReg.Cost += _CostPlan.Pers(persIDX).SR
                                    End If

                                Else

                                    Select Case CallReg.Type2
                                        Case Type2.URBANA
                                            CallReg.Cost = func_getCost(_CostPlan.Plan0_Cost, CallReg.Duration)
                                            If Not CallReg.IsTrunkCall Then
                                                CallReg.Cost += _CostPlan.Plan0_SR
                                            End If


                                        Case Type2.INTERURBANA
                                            CallReg.Cost = func_getCost(_CostPlan.Plan1_Cost, CallReg.Duration)
                                            If Not CallReg.IsTrunkCall Then
                                                CallReg.Cost += _CostPlan.Plan1_SR
                                            End If


                                        Case Type2.INTERNAZIONALE
                                            CallReg.Cost = func_getCost(_CostPlan.Plan2_Cost, CallReg.Duration)
                                            If Not CallReg.IsTrunkCall Then
                                                CallReg.Cost += _CostPlan.Plan2_SR
                                            End If


                                        Case Type2.CELLULARE
                                            CallReg.Cost = func_getCost(_CostPlan.Plan3_Cost, CallReg.Duration)
                                            If Not CallReg.IsTrunkCall Then
                                                CallReg.Cost += _CostPlan.Plan3_SR
                                            End If


                                    End Select
                                End If

                            End If

                        Else
                            ' numero non visibile
                            CallReg.DialNumber = "Non Visibile"
                            ' For an incoming or missed call with no number, fixed text replaces
                            ' the number.
                            CallReg.Type2 = Type2.SCONOSCIUTA
                            CallReg.Cost = Nothing
                        End If

                        CallReg.DateTime = CDate(dateText & " " & timeText)
                        CallReg.Ext = ext

                        ' A missed call from a group extension is stored with an empty extension.
                        If CallReg.Type1 = Type1.PERSA Then
                            If isGr Then
                                CallReg.Ext = ""
                            End If
                        End If

                        CallReg.CentralOffice = co
                        CallReg.ACCCode = accc
                        ' Gives the same value computed earlier, and 0 when the field is blank.
                        CallReg.Duration = func_getNumDuration(dur)

                        ' set TR
                        If tr = "TR" Then
                            CallReg.IsTrunkCall = True
                            If CallReg.DialNumber.IndexOf("-") > 0 Then
                                CallReg.DialNumber = CallReg.DialNumber.Substring(0, CallReg.DialNumber.IndexOf("-"))
                            End If

                        Else
                            CallReg.IsTrunkCall = False
                        End If

                        Return CallReg
                    End If

                Next i

            End If
        End If


        ' RetReg is never assigned, so reaching this line always returns Nothing.
        Return RetReg

    End Function

    ' check datatype
    Private Shared Function func_chkDatatype(ByVal str As String)

        ' Returns False when the record does not have the expected layout. A non-empty duration
        ' field at 57-64 must read NN:NN'NN: 00:01'30 passes, while 00:01:30 fails at position 5.
        ' Strings shorter than 65 characters pass unchecked.
        If str.Length >= 65 Then
            Dim dur As String = Trim(str.Substring(57, 8))
            If dur <> Nothing Then
                If Not IsNumeric(dur.Substring(0, 2)) Then
                    Return False
                End If

                If Not dur.Substring(2, 1).Equals(":") Then
                    Return False
                End If

                If Not IsNumeric(dur.Substring(3, 2)) Then
                    Return False
                End If

                If Not dur.Substring(5, 1).Equals("'") Then
                    Return False
                End If

                If Not IsNumeric(dur.Substring(6, 2)) Then
                    Return False
                End If

            Else
                ' campo duration vuoto, è un dato intestazione oppure datatype non corretta
                If str.Length >= 92 Then
                    ' With an empty duration and at least 92 characters, the field at 84-91 is
                    ' read. If it has the duration shape, the record is rejected; if it trims to
                    ' fewer than 8 characters, the record is accepted. Other cases fall through to
                    ' True.
                    dur = Trim(str.Substring(84, 8)) ' campo prezzo
                    If dur.Length = 8 Then ' competenze possono essere vere se la duration è 0 oppure il datatype non è corretto
                        If IsNumeric(dur.Substring(0, 2)) _
                        AndAlso dur.Substring(2, 1).Equals(":") _
                        AndAlso IsNumeric(dur.Substring(3, 2)) _
                        AndAlso dur.Substring(5, 1).Equals("'") _
                        AndAlso IsNumeric(dur.Substring(6, 2)) Then
                            Return False
                        End If
                    Else
                        Return True
                    End If
                End If

            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Converts hh:mm'ss at offsets 0, 3 and 6 to seconds, returning 0 for a blank field. Example:
    ''' 01:02'03 gives 3600 + 120 + 3 = 3723.
    ''' </summary>
    Private Shared Function func_getNumDuration(ByVal str As String) As Integer

        Dim numDur As Integer = 0

        If Trim(str) <> "" Then
            Dim h As Integer = CInt(str.Substring(0, 2))
            Dim m As Integer = CInt(str.Substring(3, 2))
            Dim sec As Integer = CInt(str.Substring(6, 2))

            numDur = (h * 3600) + (m * 60) + sec
        End If

        Return numDur

    End Function

End Class

End Namespace
