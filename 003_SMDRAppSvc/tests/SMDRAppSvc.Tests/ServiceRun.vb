Imports System.IO
Imports System.Reflection
Imports Xunit
Imports SmdrAppSupport.DatabaseModule
Imports SmdrAppSupport.LoggingHelpers
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>
''' Il servizio da dietro la licenza: un SMDRAppSvc creato senza costruttore (che legge l'exe d'ingresso),
''' che legge config.xml e costplan.xml di una ServiceFolder con il proprio readConfigFile e apre il log come Start.
''' I campi e le routine private del servizio si raggiungono per nome.
''' </summary>
Friend Class ServiceRun
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static
    Public ReadOnly Dir As ServiceFolder
    Public ReadOnly Service As Svc = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Svc)), Svc)

    ''' <param name="edit">modifica il testo di config.xml prima della lettura</param>
    ''' <param name="pers">piani personali (PersPlan) aggiunti a costplan.xml</param>
    Public Sub New(Optional pbxPort As Integer = 0, Optional extra As String = "", Optional edit As Func(Of String, String) = Nothing, Optional pers As String = "")
        Dir = New ServiceFolder(pbxPort:=pbxPort, extra:=extra)
        GC.SuppressFinalize(Service)
        If edit IsNot Nothing Then File.WriteAllText(Dir.Path & "config.xml", edit(File.ReadAllText(Dir.Path & "config.xml")))
        File.WriteAllText(Dir.Path & "costplan.xml", File.ReadAllText(Dir.Path & "costplan.xml").Replace("</costplan>", pers & "</costplan>"))
        ' Lo stato condiviso lasciato dai test precedenti.
        SetShared(GetType(CallDatabase), "dbInitialized", False)
        Svc.LastDBID = Nothing : Svc.CRITICAL = False : Svc.STOP_REQUESTED = False : Svc.ModHotelEnabled = False : Svc.DEBUGDATA = Nothing
        Svc.DataFileName = Dir.Path & Svc.ShortDataFileName
        If Global.SMDRAppSvc.Module1.EvtLog Is Nothing Then Global.SMDRAppSvc.Module1.EvtLog = New EventLog("Lansavo", ".", "SMDRApp Service")
        Assert.True(CBool([Call]("readConfigFile")))
        Assert.True(Logger.Initialize(CInt(Field("srvLogLevel"))))
    End Sub

    Public Function [Call](name As String, ParamArray args() As Object) As Object
        Return GetType(Svc).GetMethod(name, Flags).Invoke(Service, args)
    End Function

    Public Function Field(name As String) As Object
        Return GetType(Svc).GetField(name, Flags).GetValue(Service)
    End Function

    Public Shared Sub SetShared(t As Type, name As String, value As Object)
        t.GetField(name, Flags).SetValue(Nothing, value)
    End Sub

    ''' <summary>DataProcessor.init come InitDataProcessor, con il database nella cartella del servizio.</summary>
    Public Sub InitDataProcessor(conn As Global.SMDRAppSvc.IPBXConnector)
        Global.SMDRAppSvc.DataProcessor.init(Dir.Path & CStr(Field("srvDB")), CType(Field("groups"), String()), CStr(Field("PBXLocalPrefix")), CType(Field("costplan"), Global.SMDRAppSvc.Module1.CostPlanObj), conn)
    End Sub

    ''' <summary>Le righe scritte nel file dei dati come le scrive il connettore, poi un passaggio di DataProcessor.</summary>
    Public Sub Feed(ParamArray lines() As String)
        Dim b As Byte() = Text.Encoding.ASCII.GetBytes(String.Join("", lines.Select(Function(l) l & vbCrLf)))
        Global.SMDRAppSvc.Module1.writeData(b, b.Length)
        GetType(Global.SMDRAppSvc.DataProcessor).GetMethod("ProcessData", Flags).Invoke(Nothing, Nothing)
    End Sub

    Public Function Log() As String
        Return File.ReadAllText(Dir.Path & "Logs/current.log")
    End Function

    ''' <summary>Riporta lo stato condiviso a quello di un processo nuovo (log spento, niente DEBUG né modulo hotel).</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Logger.Level = 0 : Svc.DEBUG = False : Svc.CRITICAL = False : Svc.ModHotelEnabled = False
        SetShared(GetType(Svc), "_roomMgmtEnabled", False)
        Dir.Dispose()
    End Sub
End Class
