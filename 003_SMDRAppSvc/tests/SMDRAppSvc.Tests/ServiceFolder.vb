Imports System.IO

''' <summary>
''' Cartella temporanea con config.xml e costplan.xml nel formato letto da
''' SMDRAppSvc.readConfigFile; imposta la cartella dell'applicazione del servizio.
''' </summary>
Public Class ServiceFolder
    Implements IDisposable

    Public ReadOnly Path As String

    Public Sub New(Optional ctrlPort As Integer = 0, Optional pbxPort As Integer = 0, Optional extra As String = "")
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "smdrsvc_" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Path)
        File.WriteAllText(Path & "config.xml",
            "<?xml version=""1.0"" standalone=""yes""?><configuration>" &
            "<Binding><IP>127.0.0.1</IP><Port>" & ctrlPort & "</Port><Timeout>90</Timeout></Binding>" &
            "<PBXSettings><IP>127.0.0.1</IP><Port>" & pbxPort & "</Port><User>SMDR</User><Password>PCCSMDR</Password><LocalPrefix>0583</LocalPrefix></PBXSettings>" &
            "<ServiceSettings><Database>calls.sdf</Database></ServiceSettings><Logging><LogLevel>4</LogLevel></Logging>" &
            "<Maintenance><AutoPurgeDB>True</AutoPurgeDB><DBDaysToKeep>30</DBDaysToKeep><AutoPurgeLogs>True</AutoPurgeLogs><LogsDaysToKeep>30</LogsDaysToKeep></Maintenance>" &
            "<Debugging><Debug>False</Debug><DebugData></DebugData></Debugging>" & extra & "</configuration>")
        File.WriteAllText(Path & "costplan.xml",
            "<?xml version=""1.0"" standalone=""yes""?><costplan>" &
            "<Plan0><Cost>0,0150</Cost><SR>0,10</SR></Plan0><Plan1><Cost>0,0300</Cost><SR>0,10</SR></Plan1>" &
            "<Plan2><Cost>0,2000</Cost><SR>0,10</SR></Plan2><Plan3><Cost>0,1500</Cost><SR>0,10</SR></Plan3></costplan>")
        GetType(Global.SMDRAppSvc.SMDRAppSvc).GetField("appPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Path)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(Path, True)
        Catch
        End Try
    End Sub
End Class
