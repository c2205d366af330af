' Holds the shared helpers of the service: main builds an SMDRAppSvc and starts it, func_isGroup
' and func_getCost do extension matching and call pricing, and the small classes and enums carry
' call and cost-plan data. writeData is the one shared writer of the data file: it appends raw
' bytes under DataFileLocker and falls back to numbered file names when a write fails.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Runtime.InteropServices
Imports SoftActivate.Licensing
Namespace SMDRAppSvc
Public Module Module1

    ''' <summary>
    ''' Oggetto del registro eventi
    ''' </summary>
    Public EvtLog As EventLog

    ''' <summary>
    ''' Held by writeData for its whole retry loop, so appends from different threads never
    ''' interleave or race on the same numbered file.
    ''' </summary>
    Public DataFileLocker As Object = New Object()

    Sub main()
        Dim objService As New SMDRAppSvc()
        objService.Start()
    End Sub

    ''' <summary>
    ''' Checks if an extencion is a member of a certain group or not
    ''' </summary>
    ''' <param name="ext">Extension</param>
    ''' <param name="groups">List of Groups</param>
    Public Function func_isGroup(ext As String, groups As String()) As Boolean
        ' An empty ext or a missing group list returns False. A range entry such as "100-199"
        ' matches ext "150", since 100 <= 150 <= 199. A plain entry such as "205" needs an exact
        ' string match. CInt(ext) requires ext to be numeric once a range entry is reached.
        If Not ext = Nothing AndAlso groups IsNot Nothing Then
            Dim max As Integer, min As Integer
            For Each name As String In groups
                If name.Contains("-") Then
                    min = name.Substring(0, name.IndexOf("-"))
                    max = name.Substring(name.IndexOf("-") + 1)
                    If CInt(ext) >= min And CInt(ext) <= max Then
                        Return True
                    End If
                Else
                    If name = ext Then
                        Return True
                    End If
                End If
            Next
        End If

        Return False
    End Function

    Public Function func_getCost(Cost As Decimal, Duration As Integer) As Decimal
        Dim Total = 0.0@
        ' Cost is treated as the rate for 60 units of Duration, so 0.12 over 90 gives 0.18.
        ' Decimal Math.Round defaults to round-half-to-even at two places.
        Total = Math.Round(Cost / 60 * Duration, 2)
        Return Total
    End Function

    Class CallObj
        Public DateTime As Date
        Public Ext As String
        Public CentralOffice As String
        Public DialNumber As String
        Public Duration As Integer
        Public ACCCode As String
        Public Type1 As Integer '0=nothing, 1=incoming, 2=outgoing
        Public Type2 As Integer '-1=nothing, 0=locale, 1=interurbana, 2=internazionale, 3=cellulare, 4=Altro (Servizi)
        Public IsTrunkCall As Boolean
        Public Cost As Decimal
    End Class

    Class CostPlanObj
        Public Plan0_Cost As Decimal
        Public Plan0_SR As Decimal
        Public Plan1_Cost As Decimal
        Public Plan1_SR As Decimal
        Public Plan2_Cost As Decimal
        Public Plan2_SR As Decimal
        Public Plan3_Cost As Decimal
        Public Plan3_SR As Decimal
        Public Pers() As PlanPers
    End Class

    ''' <summary>
    ''' Types for Call registration
    ''' </summary>
    Enum Type1
        INTERNA = 0
        ENTRANTE = 1
        USCENTE = 2
        PERSA = 3
    End Enum

    ''' <summary>
    ''' Types for Call registration
    ''' </summary>
    Enum Type2
        SCONOSCIUTA = -1
        URBANA = 0
        INTERURBANA = 1
        INTERNAZIONALE = 2
        CELLULARE = 3
        ALTRO = 4
    End Enum

    ''' <summary>
    ''' Get Current Timestamp
    ''' </summary>
    Function getTimeStamp() As Long
        ' Returns milliseconds since 1990-01-01. Subtract ignores Date.Kind, so the Unspecified
        ' 1990 base is treated as UTC midnight like dtStart.
        Dim dtStart As Date = Date.UtcNow
        'Standard timestamp will be set to 1970-01-01T00:00:00.000Z
        'In this software timestamp used as ID primary key in database, so we will set timestamp as ms from 1990-01-01T00:00:00.000Z
        Dim dtStd As Date = New Date(1990, 1, 1)
        Return CLng(dtStart.Subtract(dtStd).TotalMilliseconds)
    End Function

    Class PlanPers
        Public Desc As String
        Public Mask As String
        Public Type As Integer
        Public Cost As Decimal
        Public SR As Decimal
    End Class

    Class PersComparer
        Implements IComparer
        Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                         Implements IComparer.Compare
            Dim pers1 As PlanPers = CType(x, PlanPers)
            Dim pers2 As PlanPers = CType(y, PlanPers)

            ' Masks without "*" sort before masks with "*". Within each group, longer masks come
            ' first because the length difference is reversed, so "0212" precedes "02".
            If pers1.Mask.Contains("*") And Not pers2.Mask.Contains("*") Then
                Return 1
            End If
            If Not pers1.Mask.Contains("*") And pers2.Mask.Contains("*") Then
                Return -1
            End If

            Return pers2.Mask.Length - pers1.Mask.Length
        End Function
    End Class

    ''' <summary>
    ''' Writes Data on DataFile safely
    ''' </summary>
    ''' <param name="data">Bytes of data to send</param>
    ''' <param name="len">Bytes length</param>
    Public Sub writeData(ByVal data As Byte(), ByVal len As Integer)
        SyncLock DataFileLocker
            Dim retry As Integer = 0
            Dim done As Boolean
            ' The first attempt writes to DataFileName plus "000". Each failure moves on to the
            ' next suffix ("001", "002", ...). After the attempt with suffix "999" fails, retry
            ' reaches 1000, CRITICAL is set and the bytes are dropped.
            Do
                done = True
                Dim filename As String
                Try
                    filename = SMDRAppSvc.DataFileName
                    filename += retry.ToString("D3")
                    Using fs As New FileStream(filename, FileMode.Append)
                        fs.Write(data, 0, len)
                        fs.Close()
                    End Using
                Catch ex As Exception
                    SmdrAppSupport.Logger.WriteLog("ERRORE: PBXConn->writeData(): " & ex.Message, SmdrAppSupport.LogLevels.LevelDebug)
                    retry += 1
                    done = False
                    If retry > 999 Then
                        SmdrAppSupport.Logger.WriteLog("ERRORE CRITICO: PBXConn->writeData(): Scrittura dati su disco non riuscita.", SmdrAppSupport.LogLevels.LevelDebug)
                        SMDRAppSvc.CRITICAL = True
                        done = True
                    End If
                End Try
            Loop While Not done
        End SyncLock
    End Sub

End Module
End Namespace
