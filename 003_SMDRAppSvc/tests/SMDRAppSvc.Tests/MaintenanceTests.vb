Imports System.IO
Imports Xunit
Imports SMDRAppSvc
Imports SMDRAppSvc.Module1
Imports SMDRAppSvc.Tests.ServiceRun
Imports SmdrAppSupport.DatabaseModule
Imports SmdrAppSupport.LoggingHelpers
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>le routine di manutenzione del servizio (controllo, pulizia, compattazione) e il log; la modalità DEBUG.</summary>
<Collection("Service")>
Public Class MaintenanceTests

    <Fact>
    Public Sub CheckPurgeAndCompactRemoveWhatIsOlderThanTheDaysToKeep()
        Using r As New ServiceRun()
            ' A 30-day retention is set for the hotel data, so purging uses the same limit for
            ' calls and alerts.
            File.WriteAllText(r.Dir.Path & "modhotel.xml", "<configuration><AutoPurgeDB>True</AutoPurgeDB><DBDaysToKeep>30</DBDaysToKeep></configuration>")
            Assert.True(CBool(r.Call("readModHotelConfigFile")))
            Svc.ModHotelEnabled = True
            r.InitDataProcessor(New PBXNETConn())
            ' Dates 31 and 29 days back fall on either side of the 30-day limit.
            Dim old As Date = Date.Today.AddDays(-31), recent As Date = Date.Today.AddDays(-29)
            ' Each date gets a call, an alert and a daily log file named after it. The old alert
            ' is ID 1 and the recent one ID 2.
            For Each d In {old, recent}
                CallDatabase.InsertCall(New CallObj With {.DateTime = d, .Ext = "201", .CentralOffice = "01", .DialNumber = "0583123456", .ACCCode = "", .Type1 = Type1.USCENTE})
                Assert.True(CallDatabase.InsertAlert(d, 2, 0, "101", "Sveglia non risposta."))
                File.WriteAllText(r.Dir.Path & "Logs/SMDRLog_" & d.ToString("yyyyMMdd") & ".log", "")
            Next
            ' Alert 3 is old but never archived, while alerts 1 and 2 are archived. Only alert 1
            ' is both old and archived.
            Assert.True(CallDatabase.InsertAlert(old, 2, 0, "102", "Sveglia non risposta."))
            Assert.True(CallDatabase.ArchiveAlert(1) AndAlso CallDatabase.ArchiveAlert(2))
            ' Come Start: controllo, pulizia, compattazione.
            r.Call("CheckDatabaseSubRoutine")
            r.Call("PurgeSubRoutine")
            r.Call("CompactDatabaseSubRoutine")
            ' Only the 29-day-old call survives the purge.
            Assert.Equal({recent}, Rows(r.Dir.Db, "SELECT DateTime FROM Calls").Rows.Cast(Of DataRow).Select(Function(w) CDate(w(0))))
            ' Degli allarmi vecchi sparisce solo quello archiviato.
            Assert.Equal({2, 3}, Rows(r.Dir.Db, "SELECT ID FROM Alerts ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(w) CInt(w(0))))
            ' The old daily log is deleted; the recent one and current.log remain, compared in
            ' ordinal order.
            Assert.Equal({"SMDRLog_" & recent.ToString("yyyyMMdd") & ".log", "current.log"}, Directory.GetFiles(r.Dir.Path & "Logs").Select(AddressOf Path.GetFileName).OrderBy(Function(f) f, StringComparer.Ordinal))
            Assert.DoesNotContain("ERRO", r.Log())
            ' The purge reports one deleted record for the 31-day-old call.
            Assert.Contains("PurgeDB - Eliminati 1 record.", r.Log())
        End Using
    End Sub

    <Fact>
    Public Sub TheLogRotatesDailyAndKeepsItsLevel()
        Using r As New ServiceRun()
            Dim yesterday As Date = Date.Today.AddDays(-1)
            ' current.log is seeded with a line dated yesterday, as if the service had written it
            ' the day before.
            File.WriteAllText(r.Dir.Path & "Logs/current.log", yesterday.ToShortDateString() & " 23:50 - INFO: ieri" & vbCrLf)
            ' Un nuovo avvio del servizio il giorno dopo: il log di ieri va in archivio.
            SetShared(GetType(Logger), "LastDate", Nothing)
            ' At level 2 a level-3 message is dropped and a level-1 message is written.
            Assert.True(Logger.Initialize(2))
            Logger.WriteLog("V-INFO: non scritto", 3)
            Logger.WriteLog("ERRORE: scritto", 1)
            Assert.Equal(yesterday.ToShortDateString() & " 23:50 - INFO: ieri", File.ReadAllText(r.Dir.Path & "Logs/SMDRLog_" & yesterday.ToString("yyyyMMdd") & ".log").Trim())
            Dim log As String = r.Log()
            Assert.StartsWith(Date.Today.ToShortDateString(), log)
            Assert.Contains("SMDR Service Log File", log)
            Assert.Contains("ERRORE: scritto", log)
            Assert.DoesNotContain("non scritto", log)
            ' Il giorno cambia mentre current.log manca: l'archiviazione fallisce, lo registra e il log prosegue.
            SetShared(GetType(Logger), "LastDate", yesterday)
            File.Delete(r.Dir.Path & "Logs/current.log")
            Logger.WriteLog("ERRORE: dopo", 1)
            Assert.Contains("Errore durante la procedura di archiviazione del file di log.", r.Log())
            Assert.Contains("ERRORE: dopo", r.Log())
        End Using
    End Sub

    ''' <summary>con Debug attivo, DataProcessor.init fa un solo passaggio sui file dei dati e analizza la riga DebugData.</summary>
    <Fact>
    Public Sub DebugModeMakesOnePassAndParsesTheDebugData()
        ' This record goes into DebugData. At 80 columns it logs as the range (0,80).
        Dim line As String = Rec("05/12/26 09:15", "203", "01", "0583765432", "00:00'30")
        Using r As New ServiceRun(edit:=Function(x) x.Replace("<Debug>False</Debug><DebugData></DebugData>", "<Debug>True</Debug><DebugData>" & line & "</DebugData>"))
            Assert.True(Svc.DEBUG)
            ' Bytes passed to writeData are the pending PBX data that DataProcessor.init consumes
            ' in its single debug pass.
            Dim b As Byte() = Text.Encoding.ASCII.GetBytes(Rec("05/12/26 09:00", "201", "01", "0212345678", "00:01'00") & vbCrLf)
            writeData(b, b.Length)
            ' Start in DEBUG: il connettore è creato ma non collegato, poi InitDataProcessor.
            r.InitDataProcessor(New PBXNETConn())
            ' Only the record from writeData becomes a call; the DebugData line is parsed and
            ' logged but not stored, though its extension 203 is registered.
            Assert.Equal({"0212345678"}, Rows(r.Dir.Db, "SELECT DialNumber FROM Calls").Rows.Cast(Of DataRow).Select(Function(w) CStr(w(0))))
            ' The single pass leaves no PBXData files behind.
            Assert.Empty(Directory.GetFiles(r.Dir.Path, "PBXData*"))
            Assert.Contains("Processing: (0,80) [" & line & "]", r.Log())
            Assert.Equal({"201", "203"}, Rows(r.Dir.Db, "SELECT Ext FROM Extensions ORDER BY Ext").Rows.Cast(Of DataRow).Select(Function(w) CStr(w(0))))
        End Using
    End Sub
End Class
