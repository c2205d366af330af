Imports System.IO
Namespace SmdrAppSupport
Friend Module LoggingHelpers
    ''' <summary>
    ''' Provides to manage saving logs
    ''' </summary>
    Public Class Logger
        ''' <summary>
        ''' Path to the current active log file
        ''' </summary>
        Private Shared strLogFileName As String
        ''' <summary>
        ''' Current level of messages to save
        ''' </summary>
        Private Shared curLevel As Integer
        ''' <summary>
        ''' Temporary string to save while logging is not available
        ''' </summary>
        Private Shared TempMsg As String = Nothing
        ''' <summary>
        ''' Date of the last entry in log file
        ''' </summary>
        Private Shared LastDate As Date = Nothing
        ''' <summary>
        ''' Locker that ensures one single Write on file at once
        ''' </summary>
        Private Shared LgLocker As Object = New Object()

        ''' <summary>
        ''' Current level of messages to save
        ''' </summary>
        Public Shared Property Level As Object
            Get
                Return curLevel
            End Get
            Set(value As Object)
                ' The value is converted to Integer on assignment, so a non-numeric value throws
                ' here.
                curLevel = value
            End Set
        End Property

        ''' <summary>
        ''' Inizializza il sistema di log.
        ''' </summary>
        ''' <param name="logLevel">Livello di log con cui viene creato l'oggetto. Il valore di default è 1</param>
        ''' <returns>Restituisce True se l'inizializzazione è avvenuta con successo,
        ''' in caso di errore restituisce False</returns>
        Public Shared Function Initialize(Optional logLevel As Integer = LogLevels.LevelError) As Boolean
            ' WriteLog takes this same lock. Monitor locks are re-entrant on one thread, so
            ' calling it from inside this block does not deadlock.
            SyncLock LgLocker
                Try
                    'Potrebbe essere necessario creare la cartella Logs se non esiste
                    If Not Directory.Exists(SMDRAppSvc.SMDRAppSvc.getAppPath & "\Logs") Then
                        Directory.CreateDirectory(SMDRAppSvc.SMDRAppSvc.getAppPath & "\Logs")
                    End If

                    'Imposta la variabile di nome del file di log
                    strLogFileName = SMDRAppSvc.SMDRAppSvc.getAppPath & "\Logs\current.log"

                    'Imposta la variabile di livello attuale dei log
                    curLevel = logLevel

                    'Ottieni la data dell'ultima entry in log
                    CleanCycle()

                    'Scrivi una stringa di presentazione
                    Logger.WriteLog("INFO: Sistema di logging in esecuzione.", LogLevels.LevelInfo)
                    ' This line is written only when the level is 4 or higher.
                    Logger.WriteLog("DEBUG: OBJLog->LastDate set to " & LastDate.ToShortDateString, LogLevels.LevelDebug)

                    Return True
                Catch ex As Exception
                    ' On failure the error goes to the event log with id 1005, and the log file
                    ' name may be left unset.
                    SMDRAppSvc.EvtLog.WriteEntry("Errore: " & ex.Message, EventLogEntryType.Error, 1005)
                    Return False
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Scrive una stringa sul file di log
        ''' </summary>
        ''' <param name="logString">stringa da scrivere</param>
        ''' <param name="level">Livello a cui il messaggio deve essere scritto. Il valore di default è 0</param>
        Public Shared Sub WriteLog(logString As String, Optional level As Integer = LogLevels.LevelNone)
            ' Level 0 turns off all logging. Otherwise a message is written when its level is at
            ' or below the current level. With level 2, messages of level 0, 1 and 2 are written
            ' and levels 3 and 4 are dropped.
            If curLevel > 0 AndAlso curLevel >= level Then
                SyncLock LgLocker
                    Try
                        ' Rotation is checked before every write, so the first message of a new
                        ' day lands in a fresh file.
                        CleanCycle()
                        Using sw As StreamWriter = New StreamWriter(strLogFileName, True)
                            ' The short date format of the current culture is written here.
                            ' GetDateFromFile and CDate read it back on restart, so the format
                            ' must keep the "nn/nn/nnnn" shape and the culture must not change.
                            Dim completeString = Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString & " - " & logString

                            'controlla se il buffer TempMsg è pieno, in tal caso scrivi la stringa nel file, svuota il buffer temporaneo e logga l'evento
                            If Not TempMsg Is Nothing Then
                                ' The buffered message is written first to keep order. It was
                                ' stored without a timestamp, so it is written without one.
                                sw.WriteLine(TempMsg)
                                SMDRAppSvc.EvtLog.WriteEntry("Scrittura su file di log avvenuta correttamente.", EventLogEntryType.Information, 4101)
                                TempMsg = Nothing
                            End If
                            sw.WriteLine(completeString)

                            'Aggiorna la variabile di data dell'ultima entry in log
                            LastDate = Date.Now
                        End Using
                    Catch ex As Exception
                        If TempMsg Is Nothing Then
                            ' la scrittura sul file di log non è riuscita. Scrivi l'errore nell'event log, salva lastMsg nel buffer temporaneo e riesegui la richiesta
                            SMDRAppSvc.EvtLog.WriteEntry(ex.Message & vbCrLf & "Il sistema tenterà nuovamente la scrittura dei dati sul file di log.", EventLogEntryType.Warning, 4100)
                        Else
                            ' La scrittura su file di log non è riuscita una seconda volta. Scrivi l'errore nell'event log, salva logText nella variabile lastMsg e sovrascrivi il contenuto di TempMsg
                            SMDRAppSvc.EvtLog.WriteEntry(ex.Message & vbCrLf & "Messaggio non tracciato: " & vbCrLf & TempMsg, EventLogEntryType.Error, 4000)
                        End If

                        ' Only one message is buffered. On a second failure in a row, the older
                        ' one is reported to the event log as lost (id 4000) and replaced by the
                        ' newest.
                        TempMsg = logString
                    End Try
                End SyncLock
            End If
        End Sub

        ''' <summary>
        ''' Imposta la variabile di data dell'ultima entry in log, controlla se è stato eseguito un ciclo
        ''' e nel caso archivia il file di log e ne crea uno nuovo
        ''' </summary>
        Private Shared Sub CleanCycle()
            'Imposta la variabile di data dell'ultima entry in log
            If LastDate = Nothing Then
                ' LastDate is recovered from the existing file only on first use after start. A
                ' file left over from an earlier day is therefore archived on the first write.
                If File.Exists(strLogFileName) Then
                    Dim fileDataStr As String = GetDateFromFile(strLogFileName)
                    If fileDataStr Is Nothing Then
                        'Se fileDataStr = Nothing, significa che il file di log è vuoto. Imposta la data di log uguale a quella attuale
                        LastDate = Date.Now
                    Else
                        ' CDate parses with the current culture and must match the format written
                        ' by WriteLog.
                        LastDate = CDate(fileDataStr)
                    End If
                Else
                    LastDate = Date.Now
                End If
            End If

            'se lastlog è uguale alla data attuale allora esci, se invece è diversa deve essere eseguito un ciclo
            If Not LastDate.ToShortDateString = Date.Now.ToShortDateString Then
                Dim archLogFileName As String

                Try
                    ' The archive name is built from the last entry's date as year, then two-digit
                    ' month and day. Month 3 and day 7 give "...0307.log".
                    archLogFileName = SMDRAppSvc.SMDRAppSvc.getAppPath & "\Logs" & "\" & "SMDRLog_" & LastDate.Year.ToString & LastDate.Month.ToString("D2") & LastDate.Day.ToString("D2") & ".log"
                    Rename(strLogFileName, archLogFileName)

                    ' LastDate must be updated before the WriteLog calls below. WriteLog calls
                    ' CleanCycle again, and an old date would start another rotation.
                    LastDate = Date.Now 'Aggiorna la data dell'ultima entry in log

                    ' Level 0, so the header is written whenever logging is enabled.
                    WriteLog("SMDR Service Log File - (SMDRSvc ver. " & SMDRAppSvc.SMDRAppSvc.getVersion & ")") 'Scrivi l'header sul nuovo file di log
                    WriteLog("DEBUG: OBJLog->cleanCycle() - File log archiviato: " & archLogFileName, LogLevels.LevelDebug)
                Catch ex As Exception
                    LastDate = Date.Now
                    Try
                        WriteLog("ERRORE: OBJLog->cleanCycle() - Errore durante la procedura di archiviazione del file di log.", LogLevels.LevelError)
                    Catch ex2 As Exception
                        SMDRAppSvc.EvtLog.WriteEntry("ERRORE: OBJLog->cleanCycle() - " & ex2.Message, EventLogEntryType.Error, 8100)
                    End Try
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Cerca la data più recente nel file di log
        ''' </summary>
        Private Shared Function GetDateFromFile(LogFileName As String) As String
            ' The whole file is scanned and the date of the last matching line is kept. Lines are
            ' appended in time order, so that is the newest date.
            Dim found = ""
            Try
                Dim LogLine As String
                Using srRead As StreamReader = New StreamReader(LogFileName)
                Do
                    'Legge riga per riga
                    LogLine = srRead.ReadLine()
                    If LogLine IsNot Nothing Then
                        'almeno 10 caratteri
                        If LogLine.Length > 9 Then
                            'per es: 09/01/2008
                            If IsNumeric(LogLine.Substring(0, 1)) AndAlso ((LogLine.Substring(2, 1) = "/") And (LogLine.Substring(5, 1) = "/") And IsNumeric(LogLine.Substring(8, 1))) Then
                                If found <> LogLine.Substring(0, 10) Then
                                    found = LogLine.Substring(0, 10)
                                End If
                            End If
                        End If
                    End If
                Loop While (Not LogLine Is Nothing)
                srRead.Close()
                End Using
            Catch ex As Exception
                'Blocco di codice da non eseguire mai, questa procedura è chiamata solo se il file esiste abbastanza sicuramente

            End Try

            ' No dated line means Nothing. CleanCycle then treats the file as empty and uses
            ' today.
            If found = "" Then
                found = Nothing
            End If
            Return found
        End Function

    End Class

    ''' <summary>
    ''' Livelli dei messaggi di log
    ''' </summary>
    Public Class LogLevels
        ''' <summary>
        ''' A message is written when its level is at or below the configured level. 0 disables
        ''' logging.
        ''' </summary>
        Public Const LevelNone As Integer = 0
        Public Const LevelError As Integer = 1
        Public Const LevelInfo As Integer = 2
        Public Const LevelWarning As Integer = 3
        Public Const LevelDebug As Integer = 4
    End Class
End Module
End Namespace
