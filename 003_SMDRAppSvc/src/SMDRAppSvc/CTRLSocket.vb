Imports System.Net.Sockets
Imports System.Threading
Imports System.Text

Namespace SMDRAppSvc
''' <summary>
''' Control server for the service: a text protocol where each reply begins with a three-digit
''' status code, served to every client accepted on one TCP listener.
''' </summary>
Public Class CTRLSocket
    ''' <summary>
    ''' Shared by Init, which creates and starts it, and doListen, which blocks on it. Init must run
    ''' before the accept thread uses it.
    ''' </summary>
    Private Shared listener As TcpListener
    Private Shared serverThread As Thread
    ''' <summary>
    ''' Returns False instead of throwing when the address cannot be parsed, the port text cannot be
    ''' converted to a number, or the port cannot be bound. In each case the error is logged.
    ''' </summary>
    Public Shared Function Init(ByVal SOCKET_IP As String, ByVal SOCKET_PORT As String) As Boolean
        Try
            ' SOCKET_PORT is a String and is converted to an Integer at run time. A non-numeric
            ' port throws here and falls into the Catch.
            listener = New TcpListener(Net.IPAddress.Parse(SOCKET_IP), SOCKET_PORT)
            listener.Start()
            serverThread = New Thread(AddressOf doListen)
            ' As a background thread, the accept loop does not keep the process alive after
            ' foreground threads end.
            serverThread.IsBackground = True
            serverThread.Start()
            SmdrAppSupport.LoggingHelpers.Logger.WriteLog("INFO: Server in ascolto su " & listener.LocalEndpoint.ToString, SmdrAppSupport.LogLevels.LevelInfo)
            Return True
        Catch ex As Exception
            SmdrAppSupport.LoggingHelpers.Logger.WriteLog("ERRORE: CTRLSocket->Init() - " & ex.Message, SmdrAppSupport.LogLevels.LevelError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs forever on the background thread. Each failed accept or client setup is logged at debug
    ''' level, and the loop goes on to wait for the next connection.
    ''' </summary>
    Private Shared Sub doListen()
        While (True)
            Try
                Dim newTC As TcpClient = listener.AcceptTcpClient
                Dim newClient As ConnectedClient
                newClient = New ConnectedClient(newTC)
                ' The handler is attached before the client is registered and greeted. From then
                ' on, every line the client sends is routed to messageReceived.
                AddHandler newClient.dataReceived, AddressOf messageReceived
                SMDRAppSvc.registerClient(newClient)
                ' The "200" greeting is sent only after registration, so a client that sees it is
                ' already known to SMDRAppSvc.
                newClient.SendMessage("200 SMDR Service")
            Catch ex As Exception
                SmdrAppSupport.LoggingHelpers.Logger.WriteLog("DEBUG: CTRLSocket->doListen() exception: " & ex.Message, SmdrAppSupport.LogLevels.LevelDebug)
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Parses one incoming message, runs it, and writes the reply back to the same client. Every
    ''' failure is handled here, so no exception reaches the code that raised the event.
    ''' </summary>
    Private Shared Sub messageReceived(ByVal sender As ConnectedClient, ByVal message As String)
        Dim _sender As ConnectedClient = sender
        Try
            Dim cc As commandObject = commandObject.recognize(message)
            ' When recognize returns Nothing, no reply is sent at all.
            If cc IsNot Nothing Then
                Dim ro As responseObject = executeCommand(cc, _sender)
                ' Only REPLY_MSG and ACT_EXIT are acted on. Any other Action value produces no
                ' reply.
                Select Case ro.Action
                    Case responseObject.responseTypes.REPLY_MSG
                        _sender.SendMessage(ro.Message)
                    Case responseObject.responseTypes.ACT_EXIT
                        ' The goodbye text is sent before the client is removed, so the client
                        ' receives it before the connection goes away.
                        _sender.SendMessage(ro.Message)
                        SMDRAppSvc.removeClient(_sender)
                End Select
            End If
        Catch ex As CommandException
            ' Parameter-count and unknown-command errors map to 501 and 500. Any other
            ' CommandException type is dropped without a reply.
            If ex.type = CommandException.ExceptionType.WRONG_NUM_OF_PARAMS Then
                _sender.SendMessage("501 Parametri non accettati.")
            ElseIf ex.type = CommandException.ExceptionType.CMD_UNKNOWN Then
                _sender.SendMessage("500 Comando non riconosciuto.")
            End If
        Catch ex As Exception
            ' This catch also receives conversion errors from executeCommand, for example an ID
            ' too large for Integer. Those are logged and the client gets no reply.
            SmdrAppSupport.LoggingHelpers.Logger.WriteLog("DEBUG: CTRLSocket->messageReceived() exception: " & ex.Message, SmdrAppSupport.LogLevels.LevelDebug)
        End Try
    End Sub

    ''' <summary>
    ''' Maps each command to a responseObject; it never sends anything itself. Every branch except
    ''' CMD_EXIT sets REPLY_MSG. Success codes are in the 2xx range and failures in the 5xx range.
    ''' </summary>
    Private Shared Function executeCommand(ByVal cmd As commandObject, ByVal sender As ConnectedClient) As responseObject
        Dim result As New responseObject
        Select Case cmd.command
            Case commandObject.commandType.CMD_GETCONNSTATUS
                result.Action = responseObject.responseTypes.REPLY_MSG
                If SMDRAppSvc.PBXCONNECTED Then
                    result.Message = "230 OK"
                Else
                    result.Message = "231 NOT OK"
                End If
            Case commandObject.commandType.CMD_GETRIVID
                result.Action = responseObject.responseTypes.REPLY_MSG
                ' A null RIVID is reported as "233 Nothing" instead of "232 " with an empty value.
                If SMDRAppSvc.RIVID IsNot Nothing Then
                    result.Message = "232 " & SMDRAppSvc.RIVID
                Else
                    result.Message = "233 Nothing"
                End If
            Case commandObject.commandType.CMD_GETLASTID
                result.Action = responseObject.responseTypes.REPLY_MSG
                If SMDRAppSvc.LastDBID IsNot Nothing Then
                    result.Message = "234 " & SMDRAppSvc.LastDBID
                Else
                    result.Message = "235 Nothing"
                End If
            Case commandObject.commandType.CMD_GETFTMASK
                result.Action = responseObject.responseTypes.REPLY_MSG
                ' Replies 237 with a 32-character hex digest, or 236 when the parameter is
                ' Nothing.
                Dim _version As String = getVersion(cmd.params(0))
                If _version Is Nothing Then
                    result.Message = "236 Nothing"
                Else
                    result.Message = "237 " & _version
                End If
            Case commandObject.commandType.CMD_GETLASTHTS
                result.Action = responseObject.responseTypes.REPLY_MSG
                ' No null check here. A null LastTS concatenates as empty text, giving "238 ".
                result.Message = "238 " & SMDRAppSvc.LastTS
            Case commandObject.commandType.CMD_ARCHIVETR
                result.Action = responseObject.responseTypes.REPLY_MSG
                ' IsNumeric accepts text such as "-3" or "7.6", so the range check below is still
                ' needed. "7.6" converts to 8, while "-3" converts and is then rejected with 503.
                If IsNumeric(cmd.params(0)) Then
                    Dim _id As Integer = cmd.params(0)
                    ' The 503 message says "zero", but it covers every value below 1.
                    If _id > 0 Then
                        If SmdrAppSupport.DatabaseModule.CallDatabase.ArchiveTimedReminder(_id) Then
                            ' On success the reply carries the new value returned by
                            ' updateTimeStamp. The other archive, delete and purge commands follow
                            ' the same pattern with their own codes.
                            result.Message = "240 " & SMDRAppSvc.updateTimeStamp.ToString
                        Else
                            result.Message = "502 DB Update error"
                        End If
                    Else
                        result.Message = "503 ID cannot be zero"
                    End If
                Else
                    result.Message = "504 Bad ID"
                End If
            Case commandObject.commandType.CMD_ARCHIVEALERT
                result.Action = responseObject.responseTypes.REPLY_MSG
                If IsNumeric(cmd.params(0)) Then
                    Dim _id As Integer = cmd.params(0)
                    If _id > 0 Then
                        If SmdrAppSupport.DatabaseModule.CallDatabase.ArchiveAlert(_id) Then
                            result.Message = "241 " & SMDRAppSvc.updateTimeStamp()
                        Else
                            result.Message = "502 DB Update error"
                        End If
                    Else
                        result.Message = "503 ID cannot be zero"
                    End If
                Else
                    result.Message = "504 Bad ID"
                End If
            Case commandObject.commandType.CMD_ARCHIVECHECKOUT
                result.Action = responseObject.responseTypes.REPLY_MSG
                If IsNumeric(cmd.params(0)) Then
                    Dim _id As Integer = cmd.params(0)
                    If _id > 0 Then
                        If SmdrAppSupport.DatabaseModule.CallDatabase.ArchiveCheckOut(_id) Then
                            result.Message = "242 " & SMDRAppSvc.updateTimeStamp()
                        Else
                            result.Message = "502 DB Update error"
                        End If
                    Else
                        result.Message = "503 ID cannot be zero"
                    End If
                Else
                    result.Message = "504 Bad ID"
                End If
            Case commandObject.commandType.CMD_PRIVACYMASK
                result.Action = responseObject.responseTypes.REPLY_MSG
                result.Message = "239 " & SMDRAppSvc.PRIVACYMASK
            Case commandObject.commandType.CMD_DELETECHECKOUT
                result.Action = responseObject.responseTypes.REPLY_MSG
                If IsNumeric(cmd.params(0)) Then
                    Dim _id As Integer = cmd.params(0)
                    If _id > 0 Then
                        If SmdrAppSupport.DatabaseModule.CallDatabase.DeleteCheckOut(_id) Then
                            result.Message = "243 " & SMDRAppSvc.updateTimeStamp()
                        Else
                            result.Message = "502 DB Update error"
                        End If
                    Else
                        result.Message = "503 ID cannot be zero"
                    End If
                Else
                    result.Message = "504 Bad ID"
                End If
            Case commandObject.commandType.CMD_PURGEHOTELDATA
                result.Action = responseObject.responseTypes.REPLY_MSG
                ' Nullable, so a parse failure can be told apart from a valid date.
                Dim _d As Date?
                Try
                    ' The parameter is converted to a Long before FromBinary. Non-numeric text, or
                    ' a value FromBinary rejects, throws and ends in 505.
                    _d = Date.FromBinary(cmd.params(0))
                Catch ex As Exception
                    _d = Nothing
                End Try
                If _d IsNot Nothing Then
                    If SmdrAppSupport.DatabaseModule.CallDatabase.PurgeOldHotelData(_d) Then
                        result.Message = "244 " & SMDRAppSvc.updateTimeStamp()
                    Else
                        result.Message = "502 DB Update error"
                    End If
                Else
                    result.Message = "505 Bad date format"
                End If
            Case commandObject.commandType.CMD_REMOVEEXTFROMHOTEL
                result.Action = responseObject.responseTypes.REPLY_MSG
                ' The room parameter goes to DeleteRoom unchecked. Only the database result
                ' decides between 245 and 502.
                Dim _d As String = cmd.params(0)
                If SmdrAppSupport.DatabaseModule.CallDatabase.DeleteRoom(_d) Then
                    result.Message = "245 " & SMDRAppSvc.updateTimeStamp()
                Else
                    result.Message = "502 DB Update error"
                End If
            Case commandObject.commandType.CMD_REMOVEALLEXTSFROMHOTEL
                result.Action = responseObject.responseTypes.REPLY_MSG
                ' Takes no parameter. Success or failure depends only on the database call.
                If SmdrAppSupport.DatabaseModule.CallDatabase.DeleteAllRooms() Then
                    result.Message = "246 " & SMDRAppSvc.updateTimeStamp()
                Else
                    result.Message = "502 DB Update error"
                End If
            Case commandObject.commandType.CMD_UNARCHIVECHECKOUT
                result.Action = responseObject.responseTypes.REPLY_MSG
                If IsNumeric(cmd.params(0)) Then
                    Dim _id As Integer = cmd.params(0)
                    If _id > 0 Then
                        If SmdrAppSupport.DatabaseModule.CallDatabase.UnarchiveCheckOut(_id) Then
                            result.Message = "242 " & SMDRAppSvc.updateTimeStamp()
                        Else
                            result.Message = "502 DB Update error"
                        End If
                    Else
                        result.Message = "503 ID cannot be zero"
                    End If
                Else
                    result.Message = "504 Bad ID"
                End If
            Case commandObject.commandType.CMD_UPDATEHTS
                result.Action = responseObject.responseTypes.REPLY_MSG
                ' Forces a timestamp update without any database change and returns the new value.
                result.Message = "280 " & SMDRAppSvc.updateTimeStamp()
            Case commandObject.commandType.CMD_GETREGSTATUS
                result.Action = responseObject.responseTypes.REPLY_MSG
                result.Message = "247 " & SMDRAppSvc.RegistrationStatus
            Case commandObject.commandType.CMD_EXIT
                ' ACT_EXIT tells messageReceived to send this text and then remove the client.
                result.Action = responseObject.responseTypes.ACT_EXIT
                result.Message = "221 Chiusura connessione di controllo. Logout."
            ' Reached only for command types that recognize returns but that have no case here.
            Case Else
                result.Action = responseObject.responseTypes.REPLY_MSG
                result.Message = "500 Comando non riconosciuto."
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing only for a Nothing input. Otherwise it returns the MD5 digest of the input
    ''' with a fixed suffix that depends on ModHotelEnabled. The same input therefore gives a
    ''' different result when that setting changes.
    ''' </summary>
    Private Shared Function getVersion(ByVal md5sum As String) As String
        If md5sum IsNot Nothing Then
            Dim _md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Dim _input As String = md5sum
            Select Case SMDRAppSvc.ModHotelEnabled
                Case False
                    _input &= "NOFEATURES"
                Case True
                    _input &= "MODHOTELENABLED"
            End Select
            ' Hashes the UTF-8 bytes of the combined text, for example the client text followed by
            ' "NOFEATURES".
            Return getMd5Hash(_md5, _input)
        End If
        Return Nothing
    End Function

    Private Shared Function getMd5Hash(ByVal md5Hash As System.Security.Cryptography.MD5, ByVal input As String) As String
        ' Convert the input string to a byte array and compute the hash.
        Dim data() As Byte = md5Hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(input))
        Dim sBuilder As New System.Text.StringBuilder()
        Dim i As Integer
        For i = 0 To data.Length - 1
            ' "x2" writes each byte as two lowercase hex digits, keeping leading zeros, so 16
            ' bytes always give 32 characters.
            sBuilder.Append(data(i).ToString("x2"))
        Next i 'Return the hexadecimal string. 
        Return sBuilder.ToString()
    End Function

End Class
End Namespace
