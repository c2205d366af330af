' Reply from command handling: an Action code, plain message (0) or exit (4), and Message text.
Namespace SMDRAppSvc
    Public Class responseObject

        Public Enum responseTypes As Integer
            REPLY_MSG = 0
            ACT_EXIT = 4
        End Enum 'responseTypes
        Public Action As responseTypes
        Public Message As String

    End Class
End Namespace
