''' <summary>
''' Funzioni di utilità del client.
''' </summary>
Public Module UtilityFunctions

    ''' <summary>
    ''' Modalità di debug: il programma è stato avviato con l'argomento /debug (o -debug).
    ''' </summary>
    Public Function IsDebugEnabled() As Boolean
        For Each arg As String In Environment.GetCommandLineArgs()
            If arg.Equals("/debug", StringComparison.OrdinalIgnoreCase) OrElse arg.Equals("-debug", StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

End Module
