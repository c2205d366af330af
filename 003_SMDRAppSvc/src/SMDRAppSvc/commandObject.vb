' Turns one text line into a command kind and its parameters. The first space-separated word picks
' the command, case-insensitively, and the remaining words become params. Each command needs an
' exact parameter count. An unknown word or a count mismatch throws CommandException, and blank
' input returns Nothing.
Namespace SMDRAppSvc
    Public Class commandObject

        Public Enum commandType
            CMD_EXIT
            CMD_GETCONNSTATUS
            CMD_GETRIVID
            CMD_GETLASTID
            CMD_GETFTMASK
            CMD_GETLASTHTS
            CMD_ARCHIVETR
            CMD_ARCHIVEALERT
            CMD_ARCHIVECHECKOUT
            CMD_PRIVACYMASK
            CMD_DELETECHECKOUT
            CMD_PURGEHOTELDATA
            CMD_REMOVEEXTFROMHOTEL
            CMD_REMOVEALLEXTSFROMHOTEL
            CMD_UNARCHIVECHECKOUT
            CMD_UPDATEHTS
            CMD_GETREGSTATUS
        End Enum 'commandType

        ''' <summary>
        ''' Nullable; it stays Nothing only when no object is built, so every returned object has it
        ''' set.
        ''' </summary>
        Public command As commandType?
        ''' <summary>
        ''' Stays Nothing when the line has no words after the command, and paramCount is then 0.
        ''' </summary>
        Public params() As String = Nothing
        Public paramCount As Integer = 0

        Public Overloads Shared Function recognize(ByVal str As String) As commandObject
            Dim result As commandObject = Nothing
            str = str.Trim()
            ' The Integer length converts to Boolean, so a trimmed empty string skips parsing and
            ' Nothing is returned.
            If str.Length Then
                Dim v_str As String = Trim(str)
                ' Runs of spaces collapse, so "ARCHIVETR   42" gives {"ARCHIVETR","42"}. Tabs are
                ' not treated as separators.
                Dim p_str() As String = v_str.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                Dim instr As String = UCase(p_str(0))
                Dim npars As Integer = 0

                result = New commandObject()

                If p_str.Length > 1 Then
                    result.paramCount = p_str.Length - 1
                    ' The upper bound is the count minus one. For example, "PURGEHOTELDATA 7"
                    ' gives a p_str of length 2, paramCount 1 and params {"7"}.
                    ReDim result.params(p_str.Length - 2)
                    For I As Integer = 0 To p_str.Length - 2
                        result.params(I) = p_str(I + 1)
                    Next
                End If

                ' Upper-casing makes "exit" and "Exit" both match "EXIT".
                Select Case UCase(instr)
                    Case "EXIT"
                        result.command = commandType.CMD_EXIT
                        npars = 0
                    Case "GETCONNSTATUS"
                        result.command = commandType.CMD_GETCONNSTATUS
                        npars = 0
                    Case "GETRIVID"
                        result.command = commandType.CMD_GETRIVID
                        npars = 0
                    Case "GETLASTID"
                        result.command = commandType.CMD_GETLASTID
                        npars = 0
                    Case "GETFTMASK"
                        result.command = commandType.CMD_GETFTMASK
                        npars = 1
                    Case "GETLASTHTS"
                        result.command = commandType.CMD_GETLASTHTS
                        npars = 0
                    Case "ARCHIVETR"
                        result.command = commandType.CMD_ARCHIVETR
                        npars = 1
                    Case "ARCHIVEALERT"
                        result.command = commandType.CMD_ARCHIVEALERT
                        npars = 1
                    Case "ARCHIVECHECKOUT"
                        result.command = commandType.CMD_ARCHIVECHECKOUT
                        npars = 1
                    Case "PRIVACYMASK"
                        result.command = commandType.CMD_PRIVACYMASK
                        npars = 0
                    Case "DELETECHECKOUT"
                        result.command = commandType.CMD_DELETECHECKOUT
                        npars = 1
                    Case "PURGEHOTELDATA"
                        result.command = commandType.CMD_PURGEHOTELDATA
                        npars = 1
                    Case "REMOVEEXTFROMHOTEL"
                        result.command = commandType.CMD_REMOVEEXTFROMHOTEL
                        npars = 1
                    Case "UNARCHIVECHECKOUT"
                        result.command = commandType.CMD_UNARCHIVECHECKOUT
                        npars = 1
                    Case "REMOVEALLEXTSFROMHOTEL"
                        result.command = commandType.CMD_REMOVEALLEXTSFROMHOTEL
                        npars = 0
                    Case "UPDATEHTS"
                        result.command = commandType.CMD_UPDATEHTS
                        npars = 0
                    Case "GETREGSTATUS"
                        result.command = commandType.CMD_GETREGSTATUS
                        npars = 0
                    Case Else
                        ' An unknown command throws here, before its parameters are counted.
                        Throw New CommandException(CommandException.ExceptionType.CMD_UNKNOWN)
                End Select

                ' The count must match exactly. For example, "GETFTMASK" with zero or two
                ' parameters throws, and "EXIT 1" throws as well.
                If result.paramCount <> npars Then
                    Throw New CommandException(CommandException.ExceptionType.WRONG_NUM_OF_PARAMS)
                End If

            End If
            Return result
        End Function


    End Class
End Namespace
