Imports System.IO
Imports Xunit
Imports SmdrAppSupport.DatabaseModule
Imports SMDRAppSvc.Module1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Il lato servizio, da dietro la sua licenza: il database scritto da CallDatabase e il socket di
''' controllo di CTRLSocket su una porta libera (uno per processo, come nel servizio).
''' </summary>
Public Class ServiceFixture
    Public Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "smdrapp_" & Guid.NewGuid().ToString("N")) & "/"
    Public Shared ReadOnly DbPath As String = Dir & "calls.sdf"
    Public Shared ReadOnly Port As Integer = FreePort()

    Shared Sub New()
        Directory.CreateDirectory(Dir)
        GetType(Global.SMDRAppSvc.SMDRAppSvc).GetField("appPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Dir)
        Assert.True(CallDatabase.InitDatabase(DbPath, New String() {}))
        Assert.True(Global.SMDRAppSvc.CTRLSocket.Init("127.0.0.1", CStr(Port)))
        Global.SMDRAppSvc.SMDRAppSvc.RIVID = 42
    End Sub

    ''' <summary>Una chiamata come la registra il servizio: interno e chiamata nel database, LastDBID aggiornato.</summary>
    Public Shared Function AddCall(ext As String, number As String, type1 As Integer, type2 As Integer, Optional at As Date? = Nothing) As Integer
        CallDatabase.EnsureExtension(ext, False)
        Dim id As Integer? = CallDatabase.InsertCall(New CallObj With {.DateTime = If(at, Date.Now), .Ext = ext, .CentralOffice = "01", .DialNumber = number, .Duration = 65, .ACCCode = "", .Type1 = type1, .Type2 = type2, .Cost = 0.15D})
        Global.SMDRAppSvc.SMDRAppSvc.LastDBID = id
        Return id.Value
    End Function

    ''' <summary>Nuova cartella dati dell'utente (LocalApplicationData), con config.xml se xml è dato.</summary>
    Public Shared Function NewUserFolder(Optional xml As String = Nothing) As String
        Dim home As String = Dir & Guid.NewGuid().ToString("N")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", home)
        Directory.CreateDirectory(home & "/Lansavo/SMDRApp")
        If xml IsNot Nothing Then File.WriteAllText(home & "/Lansavo/SMDRApp/config.xml", xml)
        Return home & "/Lansavo/SMDRApp/config.xml"
    End Function

    Public Shared Function ConfigXml(Optional port As Integer = -1, Optional rivId As String = "42", Optional fmask As String = "") As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?><configuration><Database>" & DbPath & "</Database><ServerIP>127.0.0.1</ServerIP><ServerPort>" &
            If(port < 0, ServiceFixture.Port, port) & "</ServerPort><RivID>" & rivId & "</RivID><FMask>" & fmask & "</FMask><AutoOpenMH>False</AutoOpenMH></configuration>"
    End Function

    Public Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function
End Class

''' <summary>
''' Risponde alle finestre modali mentre il test attende: chiude i MessageBox (con OK o Sì) e passa le
''' altre finestre modali, una volta ciascuna, a onForm (dopo il giro del timer, che in Mono non rientra). Pump fa girare i messaggi finché la condizione vale.
''' </summary>
Public Class DialogDriver
    Implements IDisposable
    Private WithEvents _timer As New Windows.Forms.Timer With {.Interval = 150}
    Private ReadOnly _seen As New HashSet(Of Form)
    Private ReadOnly _onForm As Action(Of Form)
    Public ReadOnly Forms As New List(Of String)

    Public Sub New(Optional onForm As Action(Of Form) = Nothing)
        _onForm = onForm
        _timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Forms.Add("MessageBox")
                f.DialogResult = If(f.AcceptButton IsNot Nothing AndAlso CType(f.AcceptButton, Button).DialogResult = DialogResult.Yes, DialogResult.Yes, DialogResult.OK)
            ElseIf f.Modal AndAlso _seen.Add(f) Then
                Forms.Add(f.GetType().Name)
                If _onForm IsNot Nothing Then f.BeginInvoke(_onForm, f)
            End If
        Next
    End Sub

    Public Shared Function Pump(cond As Func(Of Boolean), Optional timeoutMs As Integer = 15000) As Boolean
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < timeoutMs
            Application.DoEvents()
            If cond() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return cond()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class
