Namespace SMDRAppSvc
    Public Class CommandException
        Inherits ApplicationException

        ''' <summary>
        ''' The caller reads type to decide which error reply to send.
        ''' </summary>
        Public Enum ExcetionType
            CMD_UNKNOWN = 0
            WRONG_NUM_OF_PARAMS = 1
        End Enum

        Public type As ExcetionType

        Public Sub New(ByVal type As ExcetionType)
            MyBase.New("Command exception")
            ' Any other value leaves type at its default, CMD_UNKNOWN.
            Select Case type
                Case ExcetionType.CMD_UNKNOWN
                    Me.type = ExcetionType.CMD_UNKNOWN
                Case ExcetionType.WRONG_NUM_OF_PARAMS
                    Me.type = ExcetionType.WRONG_NUM_OF_PARAMS
            End Select

        End Sub

    End Class
End Namespace
