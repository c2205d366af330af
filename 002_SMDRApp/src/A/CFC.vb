' Builds the data for a room's check-out report: it clears three tables of the given
' runtimeDataSet, adds one header row, then fills the call and wake-up tables from two queries on
' the local SQL Server Compact database at Main.DB_PATH. Numeric codes from the Calls and
' TimedReminders rows are turned into Italian labels, and phone numbers may be masked. Along the
' way the module-level totals TotalCost and TotalDuration are updated. Callers should read those
' two fields only after a True return.
Imports SMDRApp
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography


Namespace Global.A
    Module CFC
        ''' <summary>
        ''' Summed call time as "hh:mm:ss", written only at the very end of a successful
        ''' GenerateCheckOutReport, so a failed run leaves the previous value in place.
        ''' </summary>
        Public TotalDuration As String = String.Empty
        ''' <summary>
        ''' Sum of the Cost column over the report's calls; reset to zero at the start of each
        ''' GenerateCheckOutReport run.
        ''' </summary>
        Public TotalCost As Decimal = 0

        ''' <summary>
        ''' Returns True once all three report tables are filled, and False on any exception, which
        ''' is swallowed; on False the tables may be only partly filled. reportData is passed ByRef,
        ''' but only its tables are changed, in place.
        ''' </summary>
        Public Function GenerateCheckOutReport(ByVal room As String, ByVal checkIn As Date, ByVal checkOut As Date, ByRef reportData As runtimeDataSet) As Boolean

            Try
                Dim totalSeconds As Integer
                Dim adapter As SqlCeDataAdapter
                Dim resultTable As DataTable

                totalSeconds = 0
                TotalCost = 0

                ' Clearing first keeps rows from an earlier report out of this one, since each
                ' table is then filled by appending.
                reportData.Tables("reportCheckOut").Clear()
                reportData.Tables("reportChiamate").Clear()
                reportData.Tables("reportSveglie").Clear()

                'DatiGenerici
                Dim checkOutRow As DataRow
                checkOutRow = reportData.Tables("reportCheckOut").NewRow()
                checkOutRow("camera") = room
                checkOutRow("checkIn") = checkIn
                checkOutRow("checkOut") = checkOut
                reportData.Tables("reportCheckOut").Rows.Add(checkOutRow)

                'Chiamate
                Dim connectionString, query As String
                ' The path is wrapped in doubled quotes so a path with spaces or semicolons stays
                ' one Data Source value.
                connectionString = "Data Source=""" & Main.DB_PATH & """;Persist Security Info=False"

                ' The connection is never opened here: a data adapter's Fill opens a closed
                ' connection and closes it again, which is why the same object serves both
                ' queries.
                Dim connection = New SqlCeConnection(connectionString)

                ' Both date bounds are inclusive, so a call stamped exactly at check-in or
                ' check-out is included.
                query = "SELECT DateTime, Type1, Type2, DialNumber, Duration, Cost FROM Calls WHERE Ext = @Ext AND DateTime >= @DateStart AND DateTime <= @DateEnd ORDER BY DateTime"

                adapter = New SqlCeDataAdapter(query, connection)
                adapter.SelectCommand.Parameters.AddWithValue("@Ext", room)
                adapter.SelectCommand.Parameters.AddWithValue("@DateStart", checkIn)
                adapter.SelectCommand.Parameters.AddWithValue("@DateEnd", checkOut)

                resultTable = New DataTable()
                adapter.Fill(resultTable)

                For Each callRow As DataRow In resultTable.Rows
                    Dim reportRow As DataRow
                    reportRow = reportData.Tables("reportChiamate").NewRow()
                    reportRow("dataOra") = callRow("DateTime")

                    Dim direction As String
                    Dim typeValue As Object
                    Dim callType As String
                    direction = ""
                    typeValue = callRow("Type1")

                    ' Type1 codes 0 to 3 map to internal, incoming, outgoing and missed; any other
                    ' value leaves direzione as an empty string.
                    If typeValue = 0 Then
                        direction = "Interna"
                    ElseIf typeValue = 1 Then
                        direction = "Entrante"
                    ElseIf typeValue = 2 Then
                        direction = "Uscente"
                    ElseIf typeValue = 3 Then
                        direction = "Persa"
                    End If

                    reportRow("direzione") = direction

                    callType = ""
                    typeValue = callRow("Type2")

                    ' Type2 codes -1 to 4 map to category labels; an unmatched code leaves
                    ' tipoChiamata empty.
                    If typeValue = -1 Then
                        callType = "Sconosciuta"
                    ElseIf typeValue = 0 Then
                        callType = "Urbana"
                    ElseIf typeValue = 1 Then
                        callType = "Interurbana"
                    ElseIf typeValue = 2 Then
                        callType = "Internazionale"
                    ElseIf typeValue = 3 Then
                        callType = "Cellulare"
                    ElseIf typeValue = 4 Then
                        callType = "Altro"
                    End If

                    reportRow("tipoChiamata") = callType

                    Dim phoneNumber As String
                    phoneNumber = Convert.ToString(callRow("DialNumber"))

                    If (Main.PRIVACYMASK) Then
                        ' Masking keeps all but the last three characters, so "0612345678" becomes
                        ' "0612345XXX"; the "Non Visibile" placeholder and numbers of three
                        ' characters or fewer are left as they are.
                        If (phoneNumber IsNot Nothing AndAlso phoneNumber <> "Non Visibile" AndAlso phoneNumber.Length > 3) Then
                            phoneNumber = phoneNumber.Substring(0, phoneNumber.Length - 3)
                            phoneNumber = phoneNumber + "XXX"
                        End If
                    End If

                    reportRow("numeroTelefonico") = phoneNumber

                    Dim callDuration As TimeSpan
                    callDuration = TimeSpan.FromSeconds(Convert.ToInt32(callRow("Duration").ToString()))
                    ' Hours are Days*24+Hours so durations past a day don't wrap: 90061 seconds is
                    ' 1 day, 1 h, 1 min, 1 s and shows as "25:01:01".
                    reportRow("durata") = String.Format("{0:D2}:{1:D2}:{2:D2}", callDuration.Days * 24 + callDuration.Hours, callDuration.Minutes, callDuration.Seconds)
                    ' The raw seconds are summed here and formatted only once after the loop, for
                    ' TotalDuration.
                    totalSeconds += callRow("Duration")

                    reportRow("costo") = callRow("Cost")
                    TotalCost += callRow("Cost")

                    reportData.Tables("reportChiamate").Rows.Add(reportRow)
                Next

                'Sveglie
                query = "SELECT DateStart, DateEnd, Status FROM TimedReminders WHERE Ext = @Ext AND DateStart >= @DateStart AND DateStart <= @DateEnd ORDER BY DateStart"

                ' The same connection and parameter values are reused; a new adapter is needed
                ' because the query text changed.
                adapter = New SqlCeDataAdapter(query, connection)
                adapter.SelectCommand.Parameters.AddWithValue("@Ext", room)
                adapter.SelectCommand.Parameters.AddWithValue("@DateStart", checkIn)
                adapter.SelectCommand.Parameters.AddWithValue("@DateEnd", checkOut)

                resultTable = New DataTable()
                adapter.Fill(resultTable)

                For Each reminderRow As DataRow In resultTable.Rows
                    Dim reportRow As DataRow
                    reportRow = reportData.Tables("reportSveglie").NewRow()

                    reportRow("inizio") = reminderRow("DateStart")
                    reportRow("fine") = reminderRow("DateEnd")

                    Dim outcome As String
                    outcome = ""

                    ' Status 0, 1 and 2 mean started, answered and not answered; any other status
                    ' leaves esito empty.
                    Select Case reminderRow("Status")
                        Case 0
                            outcome = "Sveglia partita"
                        Case 1
                            outcome = "Sveglia risposta"
                        Case 2
                            outcome = "Sveglia non risposta"
                    End Select

                    reportRow("esito") = outcome
                    reportData.Tables("reportSveglie").Rows.Add(reportRow)
                Next

                Dim totalTime As TimeSpan
                totalTime = TimeSpan.FromSeconds(totalSeconds)
                TotalDuration = String.Format("{0:D2}:{1:D2}:{2:D2}", totalTime.Days * 24 + totalTime.Hours, totalTime.Minutes, totalTime.Seconds)
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function
    End Module

End Namespace
