Imports System.IO
Imports Xunit
Imports SMDRAppSvc
Imports SMDRAppSvc.Tests.ServiceRun
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>
''' la raccolta dei record dal centralino come in SMDRAppSvc.Start dopo checkLicense: il connettore
''' (init con config.xml), DataProcessor.init, start del connettore.
''' </summary>
<Collection("Service")>
Public Class CollectTests

    ''' <summary>
    ''' The three 80-column records are split across two simulator runs: the first two go through
    ''' the first connection and the third through the reconnection, so the expected DialNumber
    ''' order follows this array.
    ''' </summary>
    Private Shared ReadOnly Recs As String() = {Rec("01/12/26 10:00", "201", "01", "0583123456", "00:02'00"), Rec("01/12/26 10:01", "202", "01", "3331234567", "00:01'00"), Rec("01/12/26 10:02", "203", "01", "0212345678", "00:00'30")}

    ''' <summary>
    ''' Standard output is redirected so the test can read the simulator's first line, its listening
    ''' banner, before the connector dials in.
    ''' </summary>
    Private Shared Function Started(file As String, args As String) As Process
        Dim psi As New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Return Process.Start(psi)
    End Function

    ''' <summary>
    ''' Polls every 100 ms until the condition holds or the deadline passes, then asserts it once
    ''' more, so a timeout fails the test instead of returning quietly.
    ''' </summary>
    Private Shared Sub WaitFor(cond As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not cond() AndAlso Date.Now < until
            Threading.Thread.Sleep(100)
        End While
        Assert.True(cond())
    End Sub

    ''' <summary>
    ''' Dialled numbers in insert order (ORDER BY ID), read straight from the run's database file.
    ''' </summary>
    Private Shared Function Calls(r As ServiceRun) As String()
        Return Rows(r.Dir.Db, "SELECT DialNumber FROM Calls ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(w) CStr(w(0))).ToArray()
    End Function

    <Fact>
    Public Sub NetConnectorLogsInReceivesAndReconnectsThroughTheSentinel()
        Using r As New ServiceRun(pbxPort:=FreePort())
            File.WriteAllLines(r.Dir.Path & "a.smdr", Recs.Take(2))
            File.WriteAllLines(r.Dir.Path & "b.smdr", Recs.Skip(2))
            ' The simulator command is built from its executable beside the test assembly and the
            ' PBX port the service read from config.xml; each run appends a data file plus the
            ' User and Password written by ServiceFolder.
            Dim pbx As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PbxSim.exe") & " " & CStr(r.Field("PBXPortStr")) & " "
            Dim sim As Process = Started("mono", pbx & r.Dir.Path & "a.smdr SMDR PCCSMDR")
            Dim conn As New PBXNETConn()
            Dim sentinel As New Timers.Timer(600000)
            Try
                Assert.StartsWith("PbxSim in ascolto", sim.StandardOutput.ReadLine())
                conn.init(CType(r.Field("mConfigDataSet"), DataSet))
                r.InitDataProcessor(conn)
                conn.start()
                ' Both records of a.smdr must be stored before the heartbeat is checked; the
                ' connector is then known to be logged in.
                WaitFor(Function() Calls(r).Length = 2)
                Assert.True(conn.sendHB())
                ' La centrale chiude la connessione e torna con altri record: la sentinella ricollega.
                sim.Kill() : sim.WaitForExit()
                ' Once the simulator is killed, the status must lose "Background" before sendHB is
                ' expected to fail.
                WaitFor(Function() Not conn.getStatus().Contains("Background"))
                Assert.False(conn.sendHB())
                sim = Started("mono", pbx & r.Dir.Path & "b.smdr SMDR PCCSMDR")
                Assert.StartsWith("PbxSim in ascolto", sim.StandardOutput.ReadLine())
                ' The connector and a sentinel timer with a 600000 ms interval are put into the
                ' service by reflection, so that one SentinelRoutine call made here does the
                ' reconnect.
                SetShared(GetType(Svc), "mIPBXConnector", conn)
                GetType(Svc).GetField("_sentinel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(r.Service, sentinel)
                r.Call("SentinelRoutine")
                WaitFor(Function() Calls(r).Length = 3)
                Assert.Equal({"0583123456", "3331234567", "0212345678"}, Calls(r))
                ' Besides reconnecting, the sentinel must log the critical connection state it
                ' saw.
                Assert.Contains("Critical PBX Connnection state", r.Log())
            Finally
                sentinel.Dispose()
                conn.kill()
                If Not sim.HasExited Then sim.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The serial settings are spliced in just before LocalPrefix, inside PBXSettings, where
    ''' readConfigFile reads them.
    ''' </summary>
    Private Shared Function SerialRun(port As String) As ServiceRun
        Return New ServiceRun(edit:=Function(x) x.Replace("<LocalPrefix>", "<ConnectionType>SERIAL</ConnectionType><SerialPort>" & port &
            "</SerialPort><SerialSpeed>9600</SerialSpeed><SerialDataLen>7</SerialDataLen><SerialParity>Pari</SerialParity><SerialStopBit>2</SerialStopBit><LocalPrefix>"))
    End Function

    <Fact>
    Public Sub SerialConnectorTakesItsSettingsFromTheConfig()
        ' A port under /dev/null cannot be opened, so init is expected to log its settings, with
        ' Pari and 2 shown as Even and Two, and then a COM open exception.
        Using r = SerialRun("/dev/null/ttyPBX")
            Dim conn As New PBXSERIALConn()
            conn.init(CType(r.Field("mConfigDataSet"), DataSet))
            Assert.Contains("COM Settings: /dev/null/ttyPBX 9600 7 Even Two", r.Log())
            Assert.Contains("COM open exception", r.Log())
            conn.kill()
        End Using
    End Sub

End Class
