' Handles one control connection. A background thread reads raw bytes, keeps incomplete text in a
' buffer and raises dataReceived on that thread for each full line. SendMessage writes
' CRLF-terminated replies while holding a lock on the stream. Both complete received lines and
' sends update lastAction. Dispose shuts the socket down and aborts the reader if it is still
' running.
Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports SmdrAppSupport.LoggingHelpers

Namespace SMDRAppSvc
''' <summary>
''' Wraps one control connection. The constructor starts a background reader that raises
''' dataReceived for each CRLF-terminated line that arrives.
''' </summary>
Public Class ConnectedClient
    Implements IDisposable

    Public Event dataReceived(sender As ConnectedClient, message As String)

    ''' <summary>
    ''' Set after Dispose runs, so the socket shutdown in Dispose happens at most once.
    ''' </summary>
    Private _disposed As Boolean
    Private _client As TcpClient
    Private _readThread As Thread
    ''' <summary>
    ''' DateTime ticks of the last complete received line or sent message; a partial line does not
    ''' update it.
    ''' </summary>
    Public lastAction As Long
    Protected disposed As Boolean = False
    Private _clientIP As String


    Public Sub New(ByVal client As TcpClient)
        Me._client = client
        ' The address is captured here, so getIP still returns it after the socket has been
        ' closed.
        Me._clientIP = client.Client.RemoteEndPoint.ToString
        Me._readThread = New Thread(AddressOf doRead)
        ' As a background thread, the reader does not keep the process alive.
        Me._readThread.IsBackground = True
        Me._readThread.Start()
    End Sub


    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The socket is shut down only if it is still connected and has not been disposed yet.
        If _disposed = False AndAlso _client.Connected Then
            _client.Client.Shutdown(SocketShutdown.Both)
            _client.Client.Close()
            _client.Client.Dispose()
        End If
        Try
            If Me._readThread.ThreadState = System.Threading.ThreadState.Running Then
                Me._readThread.Abort()
            End If
        Catch ex As Exception
            Logger.WriteLog("DEBUG: CTRLSocket->ConnectedClient->Dispose() exception: " + ex.Message, LogLevels.LevelDebug)
        End Try
        _disposed = True
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Function getIP() As String
        Return Me._clientIP
    End Function

    Private Sub doRead()
        Dim bytesRead As Int32
        ' The array has 256 elements, but each Read asks for at most 255 bytes.
        Dim buff(255) As Byte
        Dim sbuf As New Text.StringBuilder()

        Do
            Try
                If Me._client.Connected Then
                    bytesRead = Me._client.GetStream().Read(buff, 0, 255)
                    If bytesRead > 0 Then
                        Dim str As String

                        str = System.Text.Encoding.UTF8.GetString(buff, 0, bytesRead)

                        ' Each CRLF-terminated line is a message; text after the last CRLF waits
                        ' in sbuf for the next read.
                        sbuf.Append(str)
                        ' For a buffer "EXIT\r\nGET", the split gives {"EXIT","GET"}: "EXIT" is
                        ' raised and "GET" stays in the buffer. If the data ends in CRLF, the last
                        ' piece is "" and the buffer is emptied.
                        Dim lines() As String = sbuf.ToString().Split({vbCrLf}, StringSplitOptions.None)
                        If lines.Length > 1 Then
                            Me.lastAction = DateTime.Now.Ticks
                            sbuf = New Text.StringBuilder(lines(lines.Length - 1))
                            For i As Integer = 0 To lines.Length - 2
                                ' Handlers run on this reader thread, so no further bytes are read
                                ' until each handler returns.
                                RaiseEvent dataReceived(Me, lines(i))
                            Next
                        End If
                    Else
                        ' Zero bytes: the peer closed the connection.
                        removeClient(Me)
                        Exit Do
                    End If
                Else
                    removeClient(Me)
                    Exit Do
                End If
            Catch ex As Exception
                Logger.WriteLog("DEBUG: CTRLSocket->ConnectedClient->doRead() exception: (" + ex.GetType.ToString + ")" + ex.Message, LogLevels.LevelDebug)
                removeClient(Me)
            End Try
        Loop
    End Sub 'doRead

    Public Sub SendMessage(ByVal msg As String)
        Try
            ' TcpClient returns the same stream object on each call, so locking it stops
            ' concurrent replies from interleaving.
            SyncLock (Me._client.GetStream())
                ' The writer is flushed but not disposed, so the underlying network stream stays
                ' open.
                Dim writer As New StreamWriter(Me._client.GetStream())
                writer.Write(msg + vbCrLf)
                writer.Flush()
            End SyncLock
            Me.lastAction = (Date.Now.Ticks)
        Catch ex As Exception
            ' Failures are only logged; the caller gets no sign that the send failed.
            Logger.WriteLog("ERRORE: CTRLSocket->ConnectedClient->SendMessage() exception: " + ex.Message, LogLevels.LevelError)
        End Try
    End Sub 'SendMessage

    Public Sub sendTimeoutMsg()
        ' Sends the timeout reply only; closing the connection is left to the caller.
        Me.SendMessage("421 Timeout di connessione. Disconnessione.")
    End Sub 'sendTimeoutMsg
End Class
End Namespace
