Namespace ImageTextEdit
    Public Delegate Sub IconClickEventHandler(ByVal sender As Object, ByVal e As MouseEventArgs)
    ''' <summary>
    ''' Interface that enables events which indicate
    ''' that a user has clicked an icon.
    ''' </summary>
    Public Interface IIconSelector
        ''' <summary>
        ''' Raised when the user clicks an icon; handlers get the sender and
        ''' OnIconSelectionEventArgs.
        ''' </summary>
        Event OnIconSelection As OnIconSelectionEventHandler
    End Interface

    Public Delegate Sub OnIconSelectionEventHandler(ByVal sender As Object, ByVal e As OnIconSelectionEventArgs)
End Namespace

Namespace ImageTextEdit
    ''' <summary>
    ''' Argomenti dell'evento OnIconSelection.
    ''' </summary>
    Public Class OnIconSelectionEventArgs
        Inherits EventArgs
    End Class
End Namespace
