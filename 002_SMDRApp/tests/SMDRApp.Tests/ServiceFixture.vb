Imports System.IO
Imports Xunit
Imports SmdrAppSupport.DatabaseModule
Imports SMDRAppSvc.Module1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Il lato servizio, da dietro la sua licenza: il database scritto da CallDatabase e il socket di
''' controllo di CTRLSocket su una porta libera (uno per processo, come nel servizio). Il client cerca i report in
''' Application.StartupPath\Reports, che sotto dotnet test è la cartella dell'host dei test: vi si copiano quelli che la
''' compilazione mette accanto ai test.
''' </summary>
Public Class ServiceFixture
    Public Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "smdrapp_" & Guid.NewGuid().ToString("N")) & "/"
    Public Shared ReadOnly DbPath As String = Dir & "calls.sdf"
    Public Shared ReadOnly Port As Integer = FreePort()

    Shared Sub New()
        Directory.CreateDirectory(Dir)
        Directory.CreateDirectory(Application.StartupPath & "/Reports")
        For Each repx In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports"))
            File.Copy(repx, Application.StartupPath & "/Reports/" & Path.GetFileName(repx), True)
        Next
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

    ''' <summary>Un valore del config.xml del client; Nothing se vuoto o mentre il file si scrive.</summary>
    Public Shared Function Saved(cfg As String, name As String) As String
        Try
            Dim ds As New DataSet()
            ds.ReadXml(cfg)
            Dim v As String = CStr(ds.Tables("configuration").Rows(0)(name))
            Return If(v = "", Nothing, v)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class

''' <summary>
''' Risponde alle finestre modali mentre il test attende: preme il pulsante predefinito dei MessageBox (OK o Sì)
''' e passa le altre finestre modali, una volta ciascuna, a OnForm; Forms le elenca. Pump fa girare i messaggi
''' finché la condizione vale.
''' </summary>
Public Class DialogDriver
    Implements IDisposable
    Private WithEvents _timer As New Windows.Forms.Timer With {.Interval = 150}
    Private ReadOnly _seen As New HashSet(Of Form)
    Public OnForm As Action(Of Form)
    Public ReadOnly Forms As New List(Of String)

    Public Sub New(Optional onForm As Action(Of Form) = Nothing)
        Me.OnForm = onForm
        _timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim box As Boolean = f.GetType().Name = "MessageBoxForm"
            If (box OrElse f.Modal) AndAlso _seen.Add(f) Then
                Forms.Add(If(box, "MessageBox", f.GetType().Name))
                ' Fuori dal Tick: una finestra modale aperta dentro il Tick fermerebbe il timer.
                If Not box Then f.BeginInvoke(Sub() OnForm?.Invoke(f))
            End If
            If box Then CType(f.AcceptButton, Button).PerformClick()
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

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class
