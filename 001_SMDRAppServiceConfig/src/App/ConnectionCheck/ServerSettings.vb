' Holds shared configuration values as module-level fields, plus a checker that asks a server over
' TCP whether it is connected. The checker reads ServerAddress and ServerPort, waits for a
' greeting that starts with "200", sends GETCONNSTATUS, and treats a reply starting with "230" as
' connected before sending EXIT. Any exception in that exchange yields Nothing instead of True or
' False.
Namespace App.ConnectionCheck
Module ServerSettings

    ''' <summary>
    ''' Numeric settings are kept as strings and converted where used, as ServerPort is with CInt
    ''' below.
    ''' </summary>
    Public PBXConnectionType As String
    Public PBXIP As String
    Public PBXPort As String
    Public PBXUser As String
    Public PBXPassword As String
    Public PBXSerialPort As String
    Public PBXSerialSpeed As String
    Public PBXSerialDataLen As String
    Public PBXSerialParity As String
    Public PBXSerialStopBit As String
    Public ServerAddress As String
    Public ServerPort As String
    Public LogLevelText As String
    Public DatabasePath As String
    Public LocalPrefix As String
    Public Groups() As String
    Public Prefix As String = ""
    Public AutoPurgeDB As Boolean
    Public DBDaysToKeep As Integer
    Public AutoPurgeLogs As Boolean
    Public LogsDaysToKeep As Integer
    Public ConfigDataSet As DataSet
    Public IsPbxPortValid As Boolean = False
    Public AppFolder As String
    Public IsBindPortValid As Boolean = False
    Public DebugText As String = "False"
    Public BindingTimeout As String = "30"
    Public PrivacyMask As Boolean = True

    Public Class ConnectionStatusChecker

        ''' <summary>
        ''' Callers must tell three results apart: True for a "230" reply, False for another reply
        ''' code or a greeting other than "200", and Nothing for any exception.
        ''' </summary>
        Public Shared Function CheckConnectionStatus() As Boolean?

            Dim isConnected As Boolean = False

            Try

                ' A VB array bound is the upper index, so this buffer holds 1025 bytes, and each
                ' reply is read with a single Receive.
                Dim buffer(1024) As Byte

                Dim bytesReceived As Integer

                'Creates EndPoint by reading IP Adress and Port 
                Dim serverIp As System.Net.IPAddress = System.Net.IPAddress.Parse(ServerAddress)
                Dim endPoint As System.Net.IPEndPoint = New System.Net.IPEndPoint(serverIp, CInt(ServerPort))

                Using clientSocket As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                clientSocket.Connect(endPoint)

                bytesReceived = clientSocket.Receive(buffer)

                Dim response As String = System.Text.Encoding.ASCII.GetString(buffer, 0, bytesReceived)

                ' If fewer than three characters arrive, for example zero bytes when the server
                ' closes, Substring throws and the result is Nothing.
                If (response.Substring(0, 3) = "200") Then
                    Dim statusRequest() As Byte = System.Text.Encoding.ASCII.GetBytes("GETCONNSTATUS" & vbCrLf)

                    clientSocket.Send(statusRequest)

                    bytesReceived = clientSocket.Receive(buffer)

                    response = System.Text.Encoding.ASCII.GetString(buffer, 0, bytesReceived)

                    If (response.Substring(0, 3) = "230") Then
                        isConnected = True
                    Else
                        isConnected = False
                    End If

                    Dim exitRequest() As Byte = System.Text.Encoding.ASCII.GetBytes("EXIT" & vbCrLf)

                    clientSocket.Send(exitRequest)
                End If


                clientSocket.Shutdown(System.Net.Sockets.SocketShutdown.Both)
                clientSocket.Close()

                Return isConnected
                End Using
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

    End Class

End Module
End Namespace
