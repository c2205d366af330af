Namespace App.ConnectionCheck
Module ServerSettings

    Public ProxyHost As String
    Public ProxyUser As String
    Public ProxyPassword As String
    Public CommandText As String
    Public DataFolder As String
    Public OutputPath As String
    Public UserName As String
    Public LogMessage As String
    Public ErrorText As String
    Public RegionName As String
    Public ServerAddress As String
    Public ServerPort As String
    Public StatusText As String
    Public AuthToken As String
    Public ClientVersion As String
    Public Arguments() As String
    Public Prefix As String = ""
    Public IsEnabled As Boolean
    Public RetryCount As Integer
    Public IsDebugMode As Boolean
    Public TimeoutSeconds As Integer
    Public DataStore As DataSet
    Public IsVerbose As Boolean = False
    Public DisplayLabel As String
    Public IsCached As Boolean = False
    Public FlagText As String = "False"
    Public DefaultTimeoutText As String = "30"
    Public IsActive As Boolean = True

    Public Class ConnectionStatusChecker

        ''' <summary>
        ''' True only when the service answers 230 to GETCONNSTATUS; False when it answers otherwise
        ''' or its greeting is not 200; Nothing when any step throws. ServerAddress and ServerPort
        ''' must be set first.
        ''' </summary>
        Public Shared Function CheckConnectionStatus() As Boolean?

            Dim isConnected As Boolean = False

            Try

                ' An upper bound of 1024 makes a 1025-byte buffer, filled by one Receive per
                ' reply.
                Dim buffer(1024) As Byte

                Dim bytesReceived As Integer

                'Creates EndPoint by reading IP Adress and Port 
                Dim serverIp As System.Net.IPAddress = System.Net.IPAddress.Parse(ServerAddress)
                ' IPAddress.Parse takes only a literal address, not a host name; a non-numeric
                ' port makes CInt throw. Both give Nothing.
                Dim endPoint As System.Net.IPEndPoint = New System.Net.IPEndPoint(serverIp, CInt(ServerPort))

                Using clientSocket As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                clientSocket.Connect(endPoint)

                bytesReceived = clientSocket.Receive(buffer)

                Dim response As String = System.Text.Encoding.ASCII.GetString(buffer, 0, bytesReceived)

                ' A reply under three characters makes Substring throw, which also gives Nothing.
                If (response.Substring(0, 3) = "200") Then
                    Dim statusRequest() As Byte = System.Text.Encoding.ASCII.GetBytes("GETCONNSTATUS" & vbCrLf)

                    Dim bytesSent As Integer = clientSocket.Send(statusRequest)

                    bytesReceived = clientSocket.Receive(buffer)

                    response = System.Text.Encoding.ASCII.GetString(buffer, 0, bytesReceived)

                    If (response.Substring(0, 3) = "230") Then
                        isConnected = True
                    Else
                        isConnected = False
                    End If

                    Dim exitRequest() As Byte = System.Text.Encoding.ASCII.GetBytes("EXIT" & vbCrLf)

                    Dim exitBytesSent As Integer = clientSocket.Send(exitRequest)
                End If


                clientSocket.Shutdown(System.Net.Sockets.SocketShutdown.Both)
                clientSocket.Close()

                Return isConnected
                End Using
            Catch ex As Exception
                ' Nothing means unknown, kept apart from False.
                Return Nothing
            End Try
        End Function

    End Class

End Module
End Namespace
