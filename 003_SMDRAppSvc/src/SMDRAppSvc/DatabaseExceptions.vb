Namespace SMDRAppSvc
    ''' <summary>
    ''' Il file del database è bloccato da un altro processo (SqlCeException con NativeError 25035).
    ''' </summary>
    Public Class DBBusyException
        Inherits ApplicationException

        Public Sub New()
            MyBase.New("Database occupato")
        End Sub
    End Class

    ''' <summary>
    ''' Scrittura nel database non riuscita.
    ''' </summary>
    Public Class DBWriteException
        Inherits ApplicationException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' Riga di dati del centralino non riconosciuta.
    ''' </summary>
    Public Class BadDataTypeException
        Inherits ApplicationException

        Public Sub New()
            MyBase.New("Tipo di dati non valido")
        End Sub
    End Class
End Namespace
