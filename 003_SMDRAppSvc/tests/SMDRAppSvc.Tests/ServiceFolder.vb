Imports System.IO

''' <summary>
''' Cartella temporanea con config.xml e costplan.xml nel formato letto da
''' SMDRAppSvc.readConfigFile; imposta la cartella dell'applicazione del servizio.
''' </summary>
Public Class ServiceFolder
    Implements IDisposable

    Public ReadOnly Path As String
    ''' <summary>Il database della configurazione (calls.sdf).</summary>
    Public ReadOnly Db As String

    Public Sub New(Optional ctrlPort As Integer = 0, Optional pbxPort As Integer = 0, Optional extra As String = "")
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "smdrsvc_" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Path)
        Db = Path & "calls.sdf"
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

''' <summary>Aiuti condivisi dai test del servizio e del client: porta libera, riga SMDR, query sul database.</summary>
Public Module TestHelpers

    Public Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>Una riga SMDR di 80 colonne: data e ora "dd/MM/yy HH:mm", interno, CO, numero, durata "hh:mm'ss", TR.</summary>
    Public Function Rec(dt As String, ext As String, co As String, num As String, dur As String, Optional tr As String = "") As String
        Return String.Format("{0,-8} {1,-7} {2,5} {3,-2} {4,-25} {5,4} {6,-8} {7,-10} {8,-3}", dt.Substring(0, 8), dt.Substring(9), ext, co, num, "", dur, "", tr)
    End Function

    ''' <summary>Il risultato di sql sul database db, con i valori dati come parametri @p0, @p1, ...</summary>
    Public Function Rows(db As String, sql As String, ParamArray values() As Object) As DataTable
        Rows = New DataTable()
        Using cn As New System.Data.SqlServerCe.SqlCeConnection("Data Source=""" & db & """")
            cn.Open()
            Dim cmd As New System.Data.SqlServerCe.SqlCeCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Rows.Load(cmd.ExecuteReader())
        End Using
    End Function
End Module
