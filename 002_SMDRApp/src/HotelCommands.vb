''' <summary>
''' Operazioni del modulo hotel eseguite dal servizio tramite il suo socket di controllo
''' (CTRLSocket): il servizio aggiorna il database e rinnova il timestamp dei dati hotel, che ogni
''' client legge con GETLASTHTS per aggiornare le proprie finestre.
''' </summary>
Public Module HotelCommands

    ''' <summary>
    ''' True se il servizio esegue tutti i comandi (risposte 2xx seguite dal nuovo timestamp);
    ''' altrimenti mostra l'errore e restituisce False.
    ''' </summary>
    Private Function SendHotelCommands(ByVal ParamArray commands() As String) As Boolean
        Dim replies As List(Of String) = CSC.SendCommands(Main.SERVERIP, Main.SERVERPORT, commands)
        Dim failed As String = If(replies Is Nothing, "Servizio non in esecuzione o non raggiungibile.", replies.FirstOrDefault(Function(r) Not r.StartsWith("2")))
        If failed Is Nothing Then Return True
        MessageBox.Show("Operazione non eseguita." & vbCrLf & failed, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    ''' <summary>Archivia il check-out (RoomsActLog) con questo ID.</summary>
    Public Function ArchiveCheckOut(ByVal id As Integer) As Boolean
        Return SendHotelCommands("ARCHIVECHECKOUT " & id)
    End Function

    ''' <summary>
    ''' Archivia l'avviso con questo ID; per l'avviso di una sveglia non risposta (tipo 0, refID =
    ''' ID della sveglia) archivia anche la sveglia, che così lascia la scheda della camera.
    ''' </summary>
    Public Function ArchiveAlert(ByVal id As Integer, ByVal refID As Integer?, ByVal type As Short?) As Boolean
        If type = 0 AndAlso refID > 0 Then Return SendHotelCommands("ARCHIVEALERT " & id, "ARCHIVETR " & refID)
        Return SendHotelCommands("ARCHIVEALERT " & id)
    End Function

    ''' <summary>Archivia la sveglia (TimedReminders) con questo ID.</summary>
    Public Function ArchiveTimedReminder(ByVal id As Integer) As Boolean
        Return SendHotelCommands("ARCHIVETR " & id)
    End Function

    ''' <summary>Cancella definitivamente il check-out (RoomsActLog) con questo ID.</summary>
    Public Function deleteRoomActLogData(ByVal id As Integer) As Boolean
        Return SendHotelCommands("DELETECHECKOUT " & id)
    End Function

    ''' <summary>Toglie un interno dalle camere dell'hotel.</summary>
    Public Function RemoveExtFromHotel(ByVal ext As String) As Boolean
        Return SendHotelCommands("REMOVEEXTFROMHOTEL " & ext)
    End Function

    ''' <summary>Toglie tutti gli interni dalle camere dell'hotel.</summary>
    Public Function RemoveAllExtsFromHotel() As Boolean
        Return SendHotelCommands("REMOVEALLEXTSFROMHOTEL")
    End Function

    ''' <summary>
    ''' Il servizio cancella i dati hotel archiviati fino alla data indicata e rinnova il timestamp
    ''' dei dati hotel.
    ''' </summary>
    Public Function PurgeHotelData(ByVal purgeDate As Date) As Boolean
        Return SendHotelCommands("PURGEHOTELDATA " & purgeDate.ToBinary())
    End Function

    ''' <summary>Il servizio rinnova il timestamp dei dati hotel: tutti i client rileggono i dati.</summary>
    Public Function RefreshDatabaseViews() As Boolean
        Return SendHotelCommands("UPDATEHTS")
    End Function

End Module
