Imports System.IO
Imports Xunit
Imports SmdrAppSupport.DatabaseModule

Public Class ServiceStartTests

    ''' <summary>il servizio avviato da mono-service rifiuta la licenza, lo registra e si ferma.</summary>
    <Fact>
    Public Sub RefusedLicenceStopsTheService()
        ' The service runs from a fresh folder with a free control port, and the executable plus
        ' the two libraries it loads are copied there from the test output directory.
        Using dir As New ServiceFolder(ctrlPort:=FreePort())
            For Each f In {"SMDRAppSvc.exe", "SoftActivate.dll", "System.Data.SqlServerCe.dll"}
                File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f), dir.Path & f)
            Next
            ' With -l:svc.lock, mono-service keeps a lock file in the working folder while the
            ' service is alive, so the lock file disappearing shows that the service has stopped.
            Dim psi As New ProcessStartInfo("mono-service", "-l:svc.lock SMDRAppSvc.exe") With {.WorkingDirectory = dir.Path, .UseShellExecute = False}
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            ' MONO_EVENTLOG_TYPE=local:path sends EventLog entries to files under the folder's ev
            ' directory, and those files are read back at the end of the test.
            psi.EnvironmentVariables("MONO_EVENTLOG_TYPE") = "local:" & dir.Path & "ev"
            Process.Start(psi).WaitForExit(20000)
            Dim log As String = ""
            ' mono-service returns once the daemon is launched, so the log is polled 40 times at
            ' 250 ms intervals (about 10 seconds) until the refusal appears and the lock is gone.
            For i = 1 To 40
                If File.Exists(dir.Path & "Logs/current.log") Then log = File.ReadAllText(dir.Path & "Logs/current.log")
                If log.Contains("Licenza non valida") AndAlso Not File.Exists(dir.Path & "svc.lock") Then Exit For
                Threading.Thread.Sleep(250)
            Next
            Assert.Contains("ERRORE: Licenza non valida.", log)
            Assert.DoesNotContain("Server in ascolto", log)
            Assert.False(File.Exists(dir.Path & "svc.lock"))
            Dim events As String = String.Join("", Directory.GetFiles(dir.Path & "ev", "*.log", SearchOption.AllDirectories).Select(AddressOf File.ReadAllText))
            Assert.Contains("Licenza non valida.", events)
        End Using
    End Sub
End Class

''' <summary>
''' Tests in the Service collection never run in parallel with each other, since CallDatabase keeps
''' shared state such as its connection.
''' </summary>
<Collection("Service")>
Public Class CallDatabaseTests

    <Fact>
    Public Sub NewDatabaseHasTheSchemaAtVersion6()
        Using dir As New ServiceFolder()
            Assert.True(CallDatabase.InitDatabase(dir.Path & "calls.sdf", {"200-209"}))
            Assert.Equal(6D, CDec(Rows(dir.Db, "SELECT [Ver] FROM [DBInfo]").Rows(0)(0)))
        End Using
    End Sub

    ''' <summary>Un database della ver. 1, fatto da DB_Update_Ver1, sale alla 6 con tutti i passi di aggiornamento.</summary>
    <Fact>
    Public Sub OldDatabaseIsUpgradedToVersion6()
        Using dir As New ServiceFolder()
            Dim cs As String = "Data Source=""" & dir.Db & """"
            Call New System.Data.SqlServerCe.SqlCeEngine(cs).CreateDatabase()
            ' A version-1 database is made by pointing the private shared connection at an empty
            ' file and running the private first update step, and InitDatabase must then apply
            ' every later step.
            ServiceRun.SetShared(GetType(CallDatabase), "dbConnection", New System.Data.SqlServerCe.SqlCeConnection(cs))
            GetType(CallDatabase).GetMethod("DB_Update_Ver1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
            Assert.True(CallDatabase.InitDatabase(dir.Db, {"200-209"}))
            Assert.Equal(6D, CDec(Rows(dir.Db, "SELECT [Ver] FROM [DBInfo]").Rows(0)(0)))
        End Using
    End Sub
End Class
