''' <summary>
''' Parti della finestra hotel che gli altri file chiamano e nessuno contiene, scritte dai loro chiamanti.
''' </summary>
Partial Public Class ModHotelForm

    Public Delegate Sub AlertsLoadedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub EventsLoadedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Private Delegate Sub updateDataDelegate()
    Private Delegate Sub updateStateDelegate()
    Private Delegate Sub updateUIDataDelegate()

    ''' <summary>
    ''' Vero fino al primo caricamento degli avvisi, che li segna come visti senza notificarli.
    ''' </summary>
    Private FirstAlertViewer As Boolean = True
    Private LastAlertsViewed As New List(Of Integer)

    ''' <summary>
    ''' Mostra la notifica di un nuovo avviso (type: 0 errore, 1 informazione); False se non è
    ''' stato possibile mostrarla.
    ''' </summary>
    Private Function newNotify(ByVal text As String, ByVal caption As String, ByVal delay As Integer, ByVal type As Integer) As Boolean
        Try
            Dim notify As New smdrNotify(Me)
            notify.text = text
            notify.caption = caption
            notify.intervalDelay = delay
            notify.notificationType = type
            notify.showNotify()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Dopo "Imposta Camera Pronta" (scritta direttamente nel database): il servizio rinnova il
    ''' timestamp dei dati hotel, così anche gli altri client rileggono le camere.
    ''' </summary>
    Private Sub NotifyHotelDataChanged()
        RefreshDatabaseViews()
    End Sub

End Class
