' Exception for a command line that names no known command or has the wrong parameter count. The
' constructor copies the matching kind into the public type field.
Namespace SMDRAppSvc
    Public Class CommandException
        Inherits ApplicationException

        Public Enum ExceptionType
            CMD_UNKNOWN = 0
            WRONG_NUM_OF_PARAMS = 1
        End Enum

        Public type As ExceptionType

        Public Sub New(ByVal type As ExceptionType)
            MyBase.New("Command exception")
            ' Any value outside the two cases leaves type at its default, CMD_UNKNOWN (0).
            Select Case type
                Case ExceptionType.CMD_UNKNOWN
                    Me.type = ExceptionType.CMD_UNKNOWN
                Case ExceptionType.WRONG_NUM_OF_PARAMS
                    Me.type = ExceptionType.WRONG_NUM_OF_PARAMS
            End Select

        End Sub

    End Class
End Namespace
