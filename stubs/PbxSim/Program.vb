' Sostituto della centrale telefonica (PBX) per il connettore di rete del servizio (PBXNETConn).
' Ascolta su una porta TCP di loopback, accetta il login (CRLF, utente, una risposta, password),
' poi invia le righe SMDR del file indicato, terminate da CRLF, e tiene aperta la connessione
' leggendo (e scartando) gli heartbeat.
' Uso: mono PbxSim.exe <porta> <file SMDR> [utente password]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace PbxSim
Module Program
    Private dataFile As String
    Private user As String
    Private pwd As String

    Function Main(args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Uso: PbxSim <porta> <file SMDR> [utente password]")
            Return 1
        End If
        dataFile = args(1)
        If args.Length >= 4 Then user = args(2) : pwd = args(3)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("PbxSim in ascolto su " & listener.LocalEndpoint.ToString())
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Console.WriteLine("Client connesso: " & client.Client.RemoteEndPoint.ToString())
            Dim t As New Thread(Sub() Serve(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Function

    Private Sub Serve(client As TcpClient)
        Try
            Using client
                Dim s As NetworkStream = client.GetStream()
                ' Il connettore invia prima un CRLF, poi l'utente (anche vuoto).
                If ReadLine(s) Is Nothing Then Return
                Dim u As String = ReadLine(s)
                If u Is Nothing Then Return
                Send(s, "Password: ")
                Dim p As String = ReadLine(s)
                If p Is Nothing Then Return
                If user IsNot Nothing AndAlso (u <> user OrElse p <> pwd) Then
                    Send(s, "Login errato" & vbCrLf)
                    Console.WriteLine("Login rifiutato: " & u)
                    Return
                End If
                For Each line As String In File.ReadAllLines(dataFile)
                    Send(s, line & vbCrLf)
                Next
                ' Nessun'altra risposta: legge fino alla chiusura, consumando gli heartbeat.
                Dim buf(1023) As Byte
                While s.Read(buf, 0, buf.Length) > 0
                End While
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("Errore: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Una riga senza CR/LF; Nothing a connessione chiusa.</summary>
    Private Function ReadLine(s As NetworkStream) As String
        Dim sb As New StringBuilder()
        Do
            Dim b As Integer = s.ReadByte()
            If b < 0 Then Return Nothing
            If b = 10 Then Return sb.ToString()
            If b <> 13 Then sb.Append(ChrW(b))
        Loop
    End Function

    Private Sub Send(s As NetworkStream, text As String)
        Dim b As Byte() = Encoding.ASCII.GetBytes(text)
        s.Write(b, 0, b.Length)
    End Sub
End Module
End Namespace
