Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' Client del socket di controllo del servizio SMDR: una sessione per richiesta (saluto "200",
''' comandi, EXIT). Nothing quando il servizio non è raggiungibile o non risponde come atteso.
''' </summary>
Public Module CSC

    Private Const TIMEOUT_MS As Integer = 3000

    ''' <summary>
    ''' Apre una sessione, invia i comandi uno per riga e restituisce le risposte nello stesso
    ''' ordine; Nothing se il servizio non risponde o non saluta con 200.
    ''' </summary>
    Public Function SendCommands(ByVal ip As String, ByVal port As String, ByVal ParamArray commands() As String) As List(Of String)
        Try
            Using client As New TcpClient()
                If Not client.ConnectAsync(Net.IPAddress.Parse(ip), CInt(port)).Wait(TIMEOUT_MS) Then Return Nothing
                client.ReceiveTimeout = TIMEOUT_MS
                client.SendTimeout = TIMEOUT_MS
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, System.Text.Encoding.UTF8)
                Dim writer As New StreamWriter(stream, New System.Text.UTF8Encoding(False))
                Dim greeting As String = reader.ReadLine()
                If greeting Is Nothing OrElse Not greeting.StartsWith("200") Then Return Nothing
                Dim replies As New List(Of String)
                For Each cmd As String In commands
                    writer.Write(cmd & vbCrLf)
                    writer.Flush()
                    Dim reply As String = reader.ReadLine()
                    If reply Is Nothing Then Return Nothing
                    replies.Add(reply)
                Next
                writer.Write("EXIT" & vbCrLf)
                writer.Flush()
                Return replies
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Il valore dopo il codice quando la risposta inizia con okCode, altrimenti Nothing.
    ''' </summary>
    Private Function ReplyValue(ByVal reply As String, ByVal okCode As String) As String
        If reply Is Nothing OrElse Not reply.StartsWith(okCode & " ") Then Return Nothing
        Return reply.Substring(okCode.Length + 1).Trim()
    End Function

    ''' <summary>
    ''' True: servizio collegato al centralino (230); False: servizio attivo ma non collegato;
    ''' Nothing: servizio non raggiungibile.
    ''' </summary>
    Public Function CheckConnection(ByVal ip As String, ByVal port As String) As Boolean?
        Dim r As List(Of String) = SendCommands(ip, port, "GETCONNSTATUS")
        If r Is Nothing Then Return Nothing
        Return r(0).StartsWith("230")
    End Function

    ''' <summary>
    ''' ID del rilevatore (codice rivenditore) noto al servizio, Nothing se assente.
    ''' </summary>
    Public Function GetRivfound(ByVal ip As String, ByVal port As String) As Integer?
        Dim r As List(Of String) = SendCommands(ip, port, "GETRIVID")
        Dim v As String = If(r Is Nothing, Nothing, ReplyValue(r(0), "232"))
        If v Is Nothing OrElse Not IsNumeric(v) Then Return Nothing
        Return CInt(v)
    End Function

    ''' <summary>
    ''' Maschera delle funzioni abilitate per questa macchina (GETFTMASK con il suo ID hardware).
    ''' </summary>
    Public Function GetFmask(ByVal ip As String, ByVal port As String) As String
        Dim r As List(Of String) = SendCommands(ip, port, "GETFTMASK " & A.CFM.GetMachineId())
        Return If(r Is Nothing, Nothing, ReplyValue(r(0), "237"))
    End Function

    ''' <summary>
    ''' Impostazione di privacy del servizio (PRIVACYMASK): True se i numeri vanno mascherati,
    ''' Nothing se il servizio non risponde.
    ''' </summary>
    Public Function GetPrivacyMask(ByVal ip As String, ByVal port As String) As Boolean?
        Dim r As List(Of String) = SendCommands(ip, port, "PRIVACYMASK")
        Dim v As String = If(r Is Nothing, Nothing, ReplyValue(r(0), "239"))
        If v Is Nothing Then Return Nothing
        Return CBool(v)
    End Function

    ''' <summary>
    ''' {ultimo ID di chiamata nel database, ultimo timestamp dei dati hotel (solo con il modulo
    ''' hotel)}; Nothing se il servizio non è raggiungibile.
    ''' </summary>
    Public Function NewCalls(ByVal ip As String, ByVal port As String, ByVal modHotel As Boolean) As List(Of Long?)
        Dim r As List(Of String) = If(modHotel, SendCommands(ip, port, "GETLASTID", "GETLASTHTS"), SendCommands(ip, port, "GETLASTID"))
        If r Is Nothing Then Return Nothing
        Dim result As New List(Of Long?)
        Dim id As String = ReplyValue(r(0), "234")
        result.Add(If(id IsNot Nothing AndAlso IsNumeric(id), CLng(id), CType(Nothing, Long?)))
        Dim hts As String = If(modHotel, ReplyValue(r(1), "238"), Nothing)
        result.Add(If(hts IsNot Nothing AndAlso IsNumeric(hts), CLng(hts), CType(Nothing, Long?)))
        Return result
    End Function

End Module
