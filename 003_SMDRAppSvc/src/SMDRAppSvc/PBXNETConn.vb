Option Strict On
Imports System
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports SmdrAppSupport

Namespace SMDRAppSvc
Public Class PBXNETConn
    Implements IPBXConnector

    Public Event dataReady As IPBXConnector.dataReadyEventHandler Implements IPBXConnector.dataReady

    'Richiede il file di configurazione specifico tramite dataset.
    Private PBXip As String
    Private PBXport As String
    Private user As String
    Private pwd As String

    Private PBXThread As Threading.Thread
    Private bytes(1024) As Byte
    Private bytesReceivedData As Int32
    Private PBXsocket As Socket

    Private _working As Boolean = False
    Private _syncRoot As Object = New Object()


    Public Sub init(dsconfig As System.Data.DataSet) Implements IPBXConnector.init
        'Richiede il file di configurazione specifico tramite dataset.

        'Legge il file di configurazione e inizializza 
        'le variabili private riguardanti la connessione.
        PBXip = CStr(dsconfig.Tables("PBXSettings").Rows(0).Item("IP"))
        PBXport = CStr(dsconfig.Tables("PBXSettings").Rows(0).Item("Port"))
        user = CStr(dsconfig.Tables("PBXSettings").Rows(0).Item("User"))
        pwd = CStr(dsconfig.Tables("PBXSettings").Rows(0).Item("Password"))

        ' Drops any earlier socket and listener thread before new ones replace them.
        kill()

        'Inizializzazione della connessione e della scrittura su DB.
        'Seguirà dopo m'ha bisogno dello start.
        SyncLock (_syncRoot)
            ' The thread is built and the socket connected under the lock, so kill and sendHB
            ' never see a half-built pair.
            PBXThread = New Threading.Thread(AddressOf listenToPBX)
            ' A background thread does not keep the process alive.
            PBXThread.IsBackground = True
            initConn()
        End SyncLock
    End Sub


    Public Sub start() Implements IPBXConnector.start
        'Non può avviarsi un socket mai inizializzato.
        If (PBXsocket IsNot Nothing AndAlso PBXThread IsNot Nothing) Then

            'Se lo stato del thread è su "Stopped", lo promuove a running.
            If getStatus().Contains("Stopped") Or getStatus().Contains("Unstarted") Then
                'Avvio del thread di ascolto.

                ' A thread that has run cannot be started again, so a stopped one is replaced.
                If getStatus().Contains("Stopped") Then
                    PBXThread = New Threading.Thread(AddressOf listenToPBX)
                    PBXThread.IsBackground = True
                End If
                PBXThread.Start()
            End If

        Else
            ' A missing socket or thread is cleared down fully, so init must run again.
            kill()
        End If
    End Sub

    ''' <summary>
    ''' Returns ThreadState as text. A background thread that has not started reads "Background,
    ''' Unstarted", so callers test with Contains and not equality.
    ''' </summary>
    Public Function getStatus() As String Implements IPBXConnector.getStatus
        If PBXThread IsNot Nothing Then
            Return PBXThread.ThreadState.ToString
        End If

        Return "NullThread"
    End Function

    Function isWorking() As Boolean Implements IPBXConnector.isWorking
        Return _working
    End Function

    Function sendHB() As Boolean Implements IPBXConnector.sendHB
        ' The heartbeat is a bare CRLF. It returns False instead of throwing when there is no live
        ' socket.
        If PBXsocket Is Nothing OrElse PBXsocket.Connected = False Then
            Return False
        Else
            Try
                Dim byteSendData() As Byte = Encoding.ASCII.GetBytes(vbCrLf)
                Dim intBytesSent As Integer
                SyncLock (_syncRoot)
                    intBytesSent = PBXsocket.Send(byteSendData)
                End SyncLock
                Return True
            Catch ex As Exception
                LoggingHelpers.Logger.WriteLog("DEBUG: Heartbeat exception: " + ex.Message, LogLevels.LevelDebug)
                Return False
            End Try
        End If
    End Function

    Public Sub kill() Implements IPBXConnector.kill
        SyncLock (_syncRoot)
            If PBXsocket IsNot Nothing Then
                Try
                    PBXsocket.Shutdown(SocketShutdown.Both)
                    PBXsocket.Close()
                Catch ex As Exception
                    LoggingHelpers.Logger.WriteLog("DEBUG: PBXConn.kill()->Socket Exception: " + ex.Message, LogLevels.LevelDebug)
                Finally
                    ' The reference is cleared even if Shutdown or Close throws, so later calls
                    ' see Nothing.
                    PBXsocket = Nothing
                End Try
            End If

            If PBXThread IsNot Nothing Then
                Try
                    PBXThread.Abort()
                Catch ex As Exception
                    LoggingHelpers.Logger.WriteLog("DEBUG: PBXConn.kill()->PBXThread Exception: " + ex.Message, LogLevels.LevelDebug)
                Finally
                    PBXThread = Nothing
                End Try
            End If
        End SyncLock
    End Sub

    Private Sub initConn()
        Dim serverAddress As IPAddress = IPAddress.Parse(PBXip)
        ' Parse and CInt throw on a malformed IP or port. The exception leaves init with the
        ' socket not yet set.
        Dim PBXendPoint As New IPEndPoint(serverAddress, CInt(PBXport))

        Dim byteSend() As Byte
        Dim intSent As Integer

        'Inizializza il socket per la connessione
        PBXsocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)


        'Connessione a PBX (mediante PBXsocket)
        Try
            PBXsocket.Connect(PBXendPoint)
        Catch ex As System.Exception
            ' A failed connect leaves PBXsocket as Nothing, so start() will not launch the
            ' listener.
            PBXsocket = Nothing
            Throw New System.Exception("Impossibile connettersi a " + PBXendPoint.ToString)
        End Try

        'Send/receive delle informazioni sulla comunicazione con Avaya.
        'In questo caso, invio user e password separati da return. 
        byteSend = Encoding.ASCII.GetBytes(vbCrLf)
        intSent = PBXsocket.Send(byteSend)

        byteSend = Encoding.ASCII.GetBytes(user + vbCrLf)
        intSent = PBXsocket.Send(byteSend)
        ' One read between user and password. Its content is not checked.
        bytesReceivedData = PBXsocket.Receive(bytes)

        byteSend = Encoding.ASCII.GetBytes(pwd + vbCrLf)
        intSent = PBXsocket.Send(byteSend)

        'Indica il buon esito della connessione
        PBXCONNECTED = True

    End Sub

    Private Sub listenToPBX()
        Dim firstRun As Boolean = True

        'Ciclo ininterrotto di ascolto dei dati in ingresso da PBX.
        'Il thread viene chiuso manualmente dalla routine finalizeAll()
        While True

            'Interruzione via comando.
            If STOP_REQUESTED = True Then
                _working = False
                Exit While
            End If

            Try

                'Socket valido e connesso.
                If (PBXsocket IsNot Nothing AndAlso PBXsocket.Connected) Then

                    'Appena passa da non-connesso a connesso:
                    If firstRun Then
                        LoggingHelpers.Logger.WriteLog("DEBUG: Servizio in ascolto da pbx.", LogLevels.LevelDebug)
                        firstRun = False
                    End If

                    ' _working is True only while a record is being handled. It is False while
                    ' blocked waiting for data.
                    _working = False
                    bytesReceivedData = PBXsocket.Receive(bytes)
                    ' Zero bytes: the PBX closed the connection. Handled as a receive error, so the
                    ' sentinel reconnects instead of this loop spinning on the closed socket.
                    If bytesReceivedData = 0 Then Throw New SocketException(10054)
                    _working = True

                    'La connessione è valida e abbiamo letto con successo 
                    'almeno un byte dal PBX. Evidenziamo il successo della dipartita.
                    PBXCONNECTED = True

                    'Invio del pacchetto alla routine writeData.
                    LoggingHelpers.Logger.WriteLog("DEBUG: RawData from PBX: " & vbCrLf & Encoding.ASCII.GetString(bytes, 0, bytesReceivedData), LogLevels.LevelDebug)
                    LoggingHelpers.Logger.WriteLog("DEBUG: Data length: " + CStr(bytesReceivedData), LogLevels.LevelDebug)
                    ' Only the first bytesReceivedData bytes of the shared buffer are valid.
                    ' writeData runs before the next Receive overwrites them, and dataReady is
                    ' raised only after it returns.
                    writeData(bytes, bytesReceivedData)

                    'Genera un evento per ParseData() affinché possa convertire da Binary a ASCII.
                    RaiseEvent dataReady()

                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: PBXConn-->listenToPBX - Socket non inizializzato o non connesso.", LogLevels.LevelDebug)
                    ' After a disconnect, sendHB returns False and start() kills instead of
                    ' restarting until init runs again.
                    PBXsocket = Nothing
                    Exit While
                End If


            Catch ex As SocketException
                ' Both branches end the same way, with kill() and leaving the loop. Only the log
                ' text differs.
                If ex.ErrorCode = 10004 Then
                    LoggingHelpers.Logger.WriteLog("DEBUG: Chiusura forzata della connessione a PBX.", LogLevels.LevelDebug)
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: listenToPBX SocketException: " + CStr(ex.ErrorCode) + " - " + ex.Message, LogLevels.LevelDebug)
                End If

                'Errore durante la ricezione
                kill()
                Exit While
            Catch ex As Exception
                LoggingHelpers.Logger.WriteLog("DEBUG: listenToPBX Exception: " + CStr(ex.Message), LogLevels.LevelDebug)

                'Altre Eccezioni (generiche).
                kill()
                Exit While
            End Try

        End While
    End Sub
End Class
End Namespace
