' Stands in for the Windows service control manager as System.ServiceProcess.ServiceController
' (Mono's throws NotImplementedException on Linux). A service <name> is the <name>.exe in the
' program's folder: Start runs it under mono-service with the lock file <name>.lock there, Status
' reads the live process named in that lock file, Stop ends that process.
Imports System.Diagnostics
Imports System.IO

Namespace System.ServiceProcess
    Public Enum ServiceControllerStatus
        Stopped = 1
        Running = 4
    End Enum

    Public Class ServiceController
        Private ReadOnly _name As String
        Private ReadOnly _local As Boolean
        Private _status As ServiceControllerStatus = ServiceControllerStatus.Stopped

        Public Sub New(ByVal name As String, ByVal computer As String)
            If String.IsNullOrEmpty(computer) Then Throw New ArgumentException("Valore '" & computer & "' non valido per il parametro 'machineName'.")
            _name = name
            MachineName = computer
            _local = computer = "." OrElse String.Equals(computer, Environment.MachineName, StringComparison.OrdinalIgnoreCase)
            Refresh()
        End Sub

        Private ReadOnly Property MachineName As String

        Private ReadOnly Property Folder As String
            Get
                Return AppDomain.CurrentDomain.BaseDirectory
            End Get
        End Property

        Private ReadOnly Property ExePath As String
            Get
                Return Path.Combine(Folder, _name & ".exe")
            End Get
        End Property

        Private ReadOnly Property LockPath As String
            Get
                Return Path.Combine(Folder, _name & ".lock")
            End Get
        End Property

        ''' <summary>Nome del servizio; vuoto se il servizio non esiste su questo computer.</summary>
        Public ReadOnly Property DisplayName As String
            Get
                Return If(Exists, _name, "")
            End Get
        End Property

        Private ReadOnly Property Exists As Boolean
            Get
                Return _local AndAlso File.Exists(ExePath)
            End Get
        End Property

        ''' <summary>Stato letto all'ultimo Refresh.</summary>
        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Return _status
            End Get
        End Property

        Public Sub Refresh()
            _status = If(RunningPid() > 0, ServiceControllerStatus.Running, ServiceControllerStatus.Stopped)
        End Sub

        ''' <summary>Il processo mono-service vivo indicato dal lock file, altrimenti 0.</summary>
        Private Function RunningPid() As Integer
            If Not Exists OrElse Not File.Exists(LockPath) Then Return 0
            Dim pid As Integer
            Try
                If Not Integer.TryParse(File.ReadAllText(LockPath).Trim(), pid) OrElse pid <= 0 Then Return 0
                Dim cmdline As String = "/proc/" & pid & "/cmdline"
                If Not File.Exists(cmdline) Then Return 0
                Dim cmd As String = File.ReadAllText(cmdline)
                If cmd.Contains("mono-service") AndAlso cmd.Contains(_name & ".exe") Then Return pid
            Catch ex As IOException
            End Try
            Return 0
        End Function

        Public Sub Start()
            If Not Exists Then Throw New InvalidOperationException("Impossibile trovare il servizio " & _name & " nel computer '" & MachineName & "'.")
            If RunningPid() > 0 Then Throw New InvalidOperationException("Il servizio " & _name & " è già in esecuzione.")
            ' mono-service refuses to start while a lock file is left by a process that was killed
            If File.Exists(LockPath) Then File.Delete(LockPath)
            Dim psi As New ProcessStartInfo("mono-service", "-l:""" & LockPath & """ -d:""" & Folder.TrimEnd("/"c) & """ """ & ExePath & """") With {
                .WorkingDirectory = Folder, .UseShellExecute = False}
            Using p As Process = Process.Start(psi)
                p.WaitForExit()
            End Using
        End Sub

        Public Sub [Stop]()
            Dim pid As Integer = RunningPid()
            If pid = 0 Then Throw New InvalidOperationException("Il servizio " & _name & " non è in esecuzione.")
            Using p As Process = Process.Start(New ProcessStartInfo("kill", "-TERM " & pid) With {.UseShellExecute = False})
                p.WaitForExit()
            End Using
        End Sub
    End Class
End Namespace
