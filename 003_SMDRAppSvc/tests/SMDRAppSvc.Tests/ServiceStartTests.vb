Imports System.IO
Imports Xunit
Imports SmdrAppSupport.DatabaseModule
Imports SMDRAppSvc.Module1

Public Class ServiceStartTests

    ''' <summary>S1: il servizio avviato da mono-service rifiuta la licenza, lo registra e si ferma.</summary>
    <Fact>
    Public Sub RefusedLicenceStopsTheService()
        Using dir As New ServiceFolder(ctrlPort:=FreePort())
            For Each f In {"SMDRAppSvc.exe", "SoftActivate.dll", "System.Data.SqlServerCe.dll"}
                File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f), dir.Path & f)
            Next
            Dim psi As New ProcessStartInfo("mono-service", "-l:svc.lock SMDRAppSvc.exe") With {.WorkingDirectory = dir.Path, .UseShellExecute = False}
            psi.EnvironmentVariables("MONO_IOMAP") = "all"
            psi.EnvironmentVariables("MONO_EVENTLOG_TYPE") = "local:" & dir.Path & "ev"
            Process.Start(psi).WaitForExit(20000)
            Dim log As String = ""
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

    Friend Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function
End Class

<Collection("Service")>
Public Class CallDatabaseTests

    <Fact>
    Public Sub NewDatabaseHasTheSchemaAtVersion6AndStoresCalls()
        Using dir As New ServiceFolder()
            Assert.True(CallDatabase.InitDatabase(dir.Path & "calls.sdf", {"200-209"}))
            Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=" & dir.Path & "calls.sdf")
                cn.Open()
                Dim cmd As New System.Data.SqlServerCe.SqlCeCommand("SELECT [Ver] FROM [DBInfo]", cn)
                Assert.Equal(6D, CDec(cmd.ExecuteScalar()))
            End Using
            Dim c As New CallObj With {.DateTime = New Date(2026, 12, 1, 10, 30, 0), .Ext = "201", .CentralOffice = "01", .DialNumber = "0583123456",
                                       .Duration = 90, .ACCCode = "", .Type1 = Type1.USCENTE, .Type2 = Type2.URBANA, .IsTrunkCall = False, .Cost = 0.12D}
            Dim id As Integer? = CallDatabase.InsertCall(c)
            Assert.NotNull(id)
            Dim back As CallObj = CallDatabase.GetCallById(id)
            Assert.Equal(c.DateTime, back.DateTime)
            Assert.Equal("0583123456", back.DialNumber)
            Assert.Equal(CInt(Type1.USCENTE), back.Type1)
            Assert.Equal(CInt(Type2.URBANA), back.Type2)
            Assert.Equal(0.12D, back.Cost)
            Assert.Equal(90, back.Duration)
        End Using
    End Sub
End Class
