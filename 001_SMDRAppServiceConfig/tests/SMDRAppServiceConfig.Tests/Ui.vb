Imports System.Reflection
Imports System.Runtime.InteropServices
Imports SMDRApp_Service_Config

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the tool's forms as a user would: the tool runs from this folder, dialogs that it opens
''' modally are answered, buttons call the routines the program wires to them.
''' </summary>
Friend Module Ui

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    <DllImport("__Internal")>
    Private Function mono_runtime_set_main_args(argc As Integer, argv As IntPtr()) As Integer
    End Function

    ''' <summary>The tool's folder: config.xml, costplan.xml, modhotel.xml, Logs\ and SMDRAppSvc.exe.</summary>
    Public ReadOnly Dir As String = StartHere()

    ' Application.StartupPath is the folder of the process's first argument, here the test host's:
    ' it is pointed at the tool's exe copied beside the tests, as when the tool is started there.
    Private Function StartHere() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        mono_runtime_set_main_args(1, {Marshal.StringToHGlobalAnsi(Path.Combine(d, "SMDRAppServiceConfig.exe"))})
        ' Mono's LocalMachine registry, where saving writes the client's DB_Path, SVC_IP and SVC_Port,
        ' is this run's own new folder: the machine's stays as it was.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(d, "Registry" & Guid.NewGuid().ToString("N")))
        Return d
    End Function

    ''' <summary>Removes the given files or folders of the tool's folder.</summary>
    Public Sub Clean(ParamArray names As String())
        For Each n In names
            Dim p = Path.Combine(Dir, n)
            If File.Exists(p) Then File.Delete(p)
            If Directory.Exists(p) Then Directory.Delete(p, True)
        Next
    End Sub

    Public Function Text(name As String) As String
        Return File.ReadAllText(Path.Combine(Dir, name))
    End Function

    ''' <summary>A control or field of a form, by its name in the program.</summary>
    Public Function Ctl(Of T)(o As Object, name As String) As T
        Dim p = o.GetType().GetProperty(name, Any)
        Return CType(If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(name, Any).GetValue(o)), T)
    End Function

    ''' <summary>Calls a routine of a form; event handlers get (Nothing, EventArgs.Empty).</summary>
    Public Function Run(o As Object, name As String, ParamArray args As Object()) As Object
        Dim m = o.GetType().GetMethod(name, Any)
        If args.Length = 0 AndAlso m.GetParameters().Length = 2 Then args = {Nothing, EventArgs.Empty}
        Try
            Return m.Invoke(o, args)
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ''' <summary>The tool's ServerSettings values.</summary>
    Public Property Setting(name As String) As Object
        Get
            Return SettingsType.GetField(name, Any).GetValue(Nothing)
        End Get
        Set(value As Object)
            SettingsType.GetField(name, Any).SetValue(Nothing, value)
        End Set
    End Property

    Private ReadOnly Property SettingsType As Type
        Get
            Return GetType(Main).Assembly.GetType("App.ConnectionCheck.ServerSettings")
        End Get
    End Property

    ''' <summary>
    ''' Fills the service settings dialog for a network PBX and this machine, then saves it.
    ''' </summary>
    Public Sub FillAndSave(f As ConfServ, bindPort As Integer)
        Ctl(Of RadioButton)(f, "NetRadio").Checked = True
        Ctl(Of Control)(f, "PbxUserBox").Text = "admin"
        Ctl(Of Control)(f, "PbxPasswordBox").Text = "segreta"
        Ctl(Of Control)(f, "PbxIpBox").Text = "127.0.0.1"
        Ctl(Of Control)(f, "PbxPortBox").Text = "2300"
        Run(f, "PbxPortBox_Leave")
        Run(f, "btnGetName_Click")
        Ctl(Of Control)(f, "BindIpBox").Text = "127.0.0.1"
        Ctl(Of Control)(f, "BindPortBox").Text = CStr(bindPort)
        Run(f, "BindPortBox_Leave")
        Ctl(Of Control)(f, "LogLevelCombo").Text = "Info"
        Ctl(Of Control)(f, "DbPathBox").Text = Path.Combine(Dir, "Data", "Database.sdf")
        Ctl(Of Control)(f, "LocalPrefixBox").Text = "06"
        Ctl(Of Control)(f, "GroupEditBox").Text = "600-700"
        Run(f, "btnAdd_Click")
        Run(f, "btnSave_Click")
    End Sub

    ''' <summary>A step: True once a visible form of type T is open, after acting on it.</summary>
    Public Function Open(Of T As Form)(act As Action(Of T)) As Boolean
        Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
        If f Is Nothing Then Return False
        act(f)
        Return True
    End Function

    ''' <summary>A control socket on loopback: greets, then answers GETCONNSTATUS with the given line.</summary>
    Public Function ControlSocket(greeting As String, status As String) As Net.Sockets.TcpListener
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim serve As New Threading.Thread(
            Sub()
                Try
                    Do
                        Using c = l.AcceptTcpClient(), s = c.GetStream(), r As New StreamReader(s), w As New StreamWriter(s) With {.AutoFlush = True, .NewLine = vbCrLf}
                            w.WriteLine(greeting)
                            If r.ReadLine() = "GETCONNSTATUS" Then w.WriteLine(status) : r.ReadLine()
                        End Using
                    Loop
                Catch ex As Exception
                End Try
            End Sub) With {.IsBackground = True}
        serve.Start()
        Return l
    End Function

    ''' <summary>The PBX state as the tool asks the service's control socket for it.</summary>
    Public Function PbxState() As Boolean?
        Dim checker = SettingsType.GetNestedType("ConnectionStatusChecker", Any)
        Return CType(checker.GetMethod("CheckConnectionStatus").Invoke(Nothing, Nothing), Boolean?)
    End Function

    Public Function PortOf(l As Net.Sockets.TcpListener) As Integer
        Return CType(l.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    ''' <summary>
    ''' Shows a form modally and runs the steps one a tick, each until it returns True, then closes
    ''' the form. A step's exception or a minute's wait closes the form and fails the test.
    ''' </summary>
    Public Sub Drive(form As Form, ParamArray steps As Func(Of Boolean)())
        Dim q As New Queue(Of Func(Of Boolean))(steps)
        Dim busy As Boolean, failure As Exception = Nothing, deadline = Now.AddSeconds(60)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   If busy Then Return
                                   busy = True
                                   Try
                                       If q.Count > 0 AndAlso Now < deadline Then
                                           If q.Peek()() Then q.Dequeue()
                                       Else
                                           t.Stop()
                                           form.Close()
                                       End If
                                   Catch ex As Exception
                                       failure = ex
                                       t.Stop()
                                       form.Close()
                                   End Try
                                   busy = False
                               End Sub
            t.Start()
            form.ShowDialog()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.True(q.Count = 0, "passi non completati entro il tempo")
    End Sub

End Module

''' <summary>
''' Answers the dialogs the tool opens modally while it is active: message boxes get OK (their texts
''' are kept), other forms get the action given for their type.
''' </summary>
Friend Class Answerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Forms As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly _timer As New Timer With {.Interval = 50}
    Private ReadOnly _done As New HashSet(Of Form)

    Public Sub New()
        AddHandler _timer.Tick, AddressOf Answer
        _timer.Start()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse _done.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                _done.Add(f)
                SyncLock Messages
                    Messages.Add(Ctl(Of String)(f, "msgbox_text"))
                End SyncLock
                f.DialogResult = DialogResult.OK
            ElseIf Forms.ContainsKey(f.GetType()) Then
                _done.Add(f)
                Forms(f.GetType())(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class
