Imports System.IO
Imports System.Net.Sockets
Imports Xunit
Imports SmdrAppSupport.DatabaseModule
Imports SMDRAppSvc
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>
''' il socket di controllo, avviato dietro la licenza come fa SMDRAppSvc.Start dopo checkLicense
''' (CallDatabase.InitDatabase, poi CTRLSocket.Init), usato da un client TCP come il client e lo strumento di configurazione.
''' </summary>
<Collection("Service")>
Public Class ControlSocketTests
    Implements IDisposable

    Private Shared port As Integer
    Private ReadOnly dir As New ServiceFolder()
    Private ReadOnly tc As TcpClient
    Private ReadOnly rd As StreamReader
    Private ReadOnly wr As StreamWriter

    Public Sub New()
        Assert.True(CallDatabase.InitDatabase(dir.Db, {"200-209"}))
        If port = 0 Then
            port = FreePort()
            Assert.True(CTRLSocket.Init("127.0.0.1", port))
        End If
        tc = New TcpClient("127.0.0.1", port) With {.ReceiveTimeout = 10000}
        rd = New StreamReader(tc.GetStream())
        wr = New StreamWriter(tc.GetStream()) With {.AutoFlush = True}
        Assert.Equal("200 SMDR Service", rd.ReadLine())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tc.Close()
        dir.Dispose()
    End Sub

    Private Function Ask(line As String) As String
        wr.Write(line & vbCrLf)
        Return rd.ReadLine()
    End Function

    <Fact>
    Public Sub AnswersTheClientsCommandsUntilExit()
        Svc.PBXCONNECTED = False : Svc.RIVID = Nothing : Svc.LastDBID = 42 : Svc.ModHotelEnabled = True
        Try
            Assert.Equal("231 NOT OK", Ask("GETCONNSTATUS"))
            Svc.PBXCONNECTED = True
            Assert.Equal("230 OK", Ask("getconnstatus"))
            Assert.Equal("233 Nothing", Ask("GETRIVID"))
            Assert.Equal("234 42", Ask("GETLASTID"))
            ' La maschera la verifica il client (ClientRulesTests): qui la sua forma, diversa per ogni ID hardware.
            Assert.Matches("^237 [0-9a-f]{32}$", Ask("GETFTMASK PC01AB12"))
            Assert.NotEqual(Ask("GETFTMASK PC01AB12"), Ask("GETFTMASK PC01AB13"))
            Dim ts As String = Ask("UPDATEHTS")
            Assert.StartsWith("280 ", ts)
            Assert.Equal("238 " & ts.Substring(4), Ask("GETLASTHTS"))
            ' Due comandi nella stessa scrittura danno due risposte.
            wr.Write("PRIVACYMASK" & vbCrLf & "GETREGSTATUS" & vbCrLf)
            Assert.Equal("239 " & Svc.PRIVACYMASK, rd.ReadLine())
            Assert.Equal("247 " & Svc.RegistrationStatus, rd.ReadLine())
            Assert.Equal("221 Chiusura connessione di controllo. Logout.", Ask("EXIT"))
            Assert.Null(rd.ReadLine())
        Finally
            Svc.LastDBID = Nothing : Svc.ModHotelEnabled = False
        End Try
    End Sub

    <Fact>
    Public Sub RejectsBadCommandsAndParameters()
        Assert.Equal("500 Comando non riconosciuto.", Ask("GETSTATUS"))
        Assert.Equal("501 Parametri non accettati.", Ask("GETFTMASK"))
        Assert.Equal("501 Parametri non accettati.", Ask("ARCHIVETR 1 2"))
        Assert.Equal("504 Bad ID", Ask("ARCHIVECHECKOUT abc"))
        Assert.Equal("503 ID cannot be zero", Ask("DELETECHECKOUT 0"))
        Assert.Equal("505 Bad date format", Ask("PURGEHOTELDATA 31/12/2026"))
        Rows(dir.Db, "DROP TABLE [Alerts]")
        Assert.Equal("502 DB Update error", Ask("ARCHIVEALERT 1"))
        ' Un client che chiude senza EXIT viene tolto dall'elenco.
        tc.Close()
        For i = 1 To 50
            If Svc.clients.Count = 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Empty(Svc.clients)
    End Sub

    <Fact>
    Public Sub HotelCommandsChangeTheDatabase()
        Assert.True(CallDatabase.InsertAlert(Date.Now.AddDays(-2), 1, 1, "101", "Sveglia non risposta"))
        Dim id As Integer = CInt(Rows(dir.Db, "SELECT MAX(ID) FROM [Alerts]").Rows(0)(0))
        Assert.Matches("^241 \d+$", Ask("ARCHIVEALERT " & id))
        Assert.True(CBool(Rows(dir.Db, "SELECT Archived FROM [Alerts] WHERE ID = @p0", id).Rows(0)(0)))
        ' Il client manda la data come Date.ToBinary: si eliminano i dati archiviati precedenti.
        Assert.Matches("^244 \d+$", Ask("PURGEHOTELDATA " & Date.Now.AddDays(-1).ToBinary()))
        Assert.Equal(0, CInt(Rows(dir.Db, "SELECT COUNT(*) FROM [Alerts]").Rows(0)(0)))
        ' L'interno è testo: uno non numerico non trova camere ma ha la sua risposta.
        Assert.Matches("^245 \d+$", Ask("REMOVEEXTFROMHOTEL abc"))
    End Sub

    ''' <summary>Il sentinella chiude con 421 un client inattivo oltre il Timeout della configurazione.</summary>
    <Fact>
    Public Sub SentinelDropsAnIdleClientWith421()
        Dim s As Svc = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Svc)), Svc)
        Dim f = Function(n As String) GetType(Svc).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static)
        f("connTimeout").SetValue(s, "0")
        f("_sentinel").SetValue(s, New Timers.Timer(600000))
        f("_sentinelCounter").SetValue(s, 100)
        f("mIPBXConnector").SetValue(Nothing, New IdleConnector())
        Threading.Thread.Sleep(1000)
        ' Un client inattivo per turno: si ripete finché anche questo è chiuso.
        For i = 1 To 10
            If Svc.clients.Count = 0 Then Exit For
            GetType(Svc).GetMethod("SentinelRoutine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, Nothing)
        Next
        CType(f("_sentinel").GetValue(s), Timers.Timer).Dispose()
        Assert.Equal("421 Timeout di connessione. Disconnessione.", rd.ReadLine())
        Assert.Null(rd.ReadLine())
    End Sub

    ''' <summary>Connettore PBX sempre in ascolto, per il passaggio del sentinella.</summary>
    Private Class IdleConnector
        Implements IPBXConnector
        Public Event dataReady() Implements IPBXConnector.dataReady
        Public Sub init(dsconfig As DataSet) Implements IPBXConnector.init
        End Sub
        Public Sub start() Implements IPBXConnector.start
        End Sub
        Public Function getStatus() As String Implements IPBXConnector.getStatus
            Return "Background"
        End Function
        Public Sub kill() Implements IPBXConnector.kill
        End Sub
        Public Function sendHB() As Boolean Implements IPBXConnector.sendHB
            Return True
        End Function
        Public Function isWorking() As Boolean Implements IPBXConnector.isWorking
            Return False
        End Function
    End Class
End Class
