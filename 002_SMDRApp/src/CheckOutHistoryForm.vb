' Lists room activity rows that have a check-out time, newest first, and lets the user print a
' check-out report for the focused row or delete it. On load the designer adapter fills HotelData,
' then the check-out list is read into the shared RuntimeDataSet "CheckOuts" table under a lock.
' Other code calls updateData, which raises a private event whose handler reruns that read on the
' form's thread through Invoke. Printing copies the hotel row into "datiSocietari" first, so the
' report layout can bind to it alongside the rows prepared by A.CFC.GenerateCheckOutReport.
Imports SMDRApp.Main
Imports System.Data.SqlServerCe
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports System.IO
Imports DevExpress.XtraEditors.Controls

Public Class CheckOutHistoryForm

    ''' <summary>
    ''' Serializes updateUIDataProc so two reloads never clear and refill the CheckOuts table at the
    ''' same time.
    ''' </summary>
    Private uiDataLock As Object = New Object

    Public Delegate Sub updateUIDataDelegate()

    Private Event DataUpdated()

    Private Sub CheckOutHistoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.HotelDataTableAdapter.Connection.ConnectionString = My.Settings.ConnectionString
        Try
            ' If this fails, HotelData stays empty and FillCompanyData later reports the error
            ' when it reads Rows(0).
            Me.HotelDataTableAdapter.Fill(Me.DatabaseDataSet.HotelData)

        Catch ex As Exception

        End Try

        updateUIDataProc()

    End Sub

    Private Sub updateUIData() Handles Me.DataUpdated

        Try
            ' Invoke runs the reload synchronously on the thread that owns the form, so updateData
            ' can be called from any thread; any failure of Invoke, such as a form without a live
            ' handle, is silently ignored.
            Me.Invoke(New updateUIDataDelegate(AddressOf Me.updateUIDataProc))
        Catch ex As Exception
        End Try

    End Sub

    Private Sub updateUIDataProc()

        SyncLock uiDataLock
            ' code that accesses and works with Data goes here

            Dim tryAgain As Boolean

            tryAgain = False

            ' Only native error 25035 is retried, with a one-second pause each time, so ten failed
            ' attempts take Retries from 10 to 0 and end the loop after about ten seconds, all
            ' while holding the lock.
            Dim Retries As Integer = 10

            Do

                Try

                    Dim DB_CON As String = "Data Source=""" & DB_PATH & """;Persist Security Info=False"

                    Dim cn = New SqlCeConnection(DB_CON)

                    Dim sqlStr = "SELECT ID, Ext as Room, CheckIn, CheckOut FROM RoomsActLog WHERE (NOT (CheckOut IS NULL)) ORDER BY CheckOut DESC"

                    Dim dataAdapter = New SqlCeDataAdapter(sqlStr, cn)

                    Dim dt_CheckOuts = New DataTable

                    ' Fill opens and closes the connection itself and runs before Clear, so a
                    ' failed read leaves the previously shown list untouched.
                    dataAdapter.Fill(dt_CheckOuts)

                    ' Clearing first makes the import replace the list instead of appending
                    ' duplicates; ImportRow copies values into columns with matching names.
                    RuntimeDataSet.Tables("CheckOuts").Clear()

                    For Each objCheckOut As DataRow In dt_CheckOuts.Rows

                        RuntimeDataSet.Tables("CheckOuts").ImportRow(objCheckOut)

                    Next

                    tryAgain = False

                Catch ex As SqlCeException

                    If ex.NativeError = 25035 Then

                        tryAgain = True
                        Retries -= 1
                        Threading.Thread.Sleep(1000)

                    Else

                        tryAgain = False

                        ' Any other database error ends the loop after a single message.
                        MessageBox.Show("Si è verificato un errore durante la lettura dei dati dal database.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If

                Catch ex As Exception

                    MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            Loop Until tryAgain = False Or Retries = 0

        End SyncLock

    End Sub

    Public Sub updateData()

        RaiseEvent DataUpdated()

    End Sub

    Private Sub StampaCheckOutButtonEdit_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles StampaCheckOutButtonEdit.ButtonClick

        ' The button stays disabled while the report is prepared and is re-enabled at the end
        ' whatever the outcome.
        e.Button.Enabled = False

        Me.Cursor = Cursors.WaitCursor

        FillCompanyData()

        Dim room As String = GridViewChekOuts.GetFocusedRowCellValue("Room")
        Dim checkIn As Date = GridViewChekOuts.GetFocusedRowCellValue("CheckIn")
        Dim checkOut As Date = GridViewChekOuts.GetFocusedRowCellValue("CheckOut")

        ' The layout is loaded only when this call returns True; TotalDuration and TotalCost are
        ' read afterwards into the report parameters.
        If A.CFC.GenerateCheckOutReport(room, checkIn, checkOut, RuntimeDataSet) Then

            Try

                Dim reportFilePath As String = Application.StartupPath & "\Reports\ReportCheckOut.repx"

                ' A layout in Reports\Custom takes precedence over the default one.
                If File.Exists(Application.StartupPath & "\Reports\Custom\ReportCheckOut.repx") Then
                    reportFilePath = Application.StartupPath & "\Reports\Custom\ReportCheckOut.repx"
                End If

                Dim printReport As XtraReport = XtraReport.FromFile(reportFilePath, True)

                printReport.DataSource = RuntimeDataSet

                printReport.Parameters("durataTotaleChiamate").Value = A.CFC.TotalDuration
                printReport.Parameters("costoTotaleChiamate").Value = A.CFC.TotalCost

                Using printTool As ReportPrintTool = New ReportPrintTool(printReport)

                    printTool.ShowRibbonPreviewDialog()

                End Using

            Catch ex As Exception

                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        Else

            MessageBox.Show("Errore durante l'elaborazione del report di stampa.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

        ' The totals are reset after every attempt, successful or not, so a later print never
        ' reuses them.
        A.CFC.TotalDuration = String.Empty
        A.CFC.TotalCost = 0

        Me.Cursor = Cursors.Default
        e.Button.Enabled = True

    End Sub

    ''' <summary>
    ''' Rebuilds datiSocietari as a single row copied from the first HotelData row; if HotelData is
    ''' empty, Rows(0) throws, the message is shown and the table is left empty.
    ''' </summary>
    Private Sub FillCompanyData()

        Try

            RuntimeDataSet.Tables("datiSocietari").Clear()

            Dim objSocietyData As DataRow = RuntimeDataSet.Tables("datiSocietari").NewRow

            objSocietyData("ragioneSociale") = DatabaseDataSet.HotelData.Rows(0).Item("Name")
            objSocietyData("indirizzo") = DatabaseDataSet.HotelData.Rows(0).Item("Address")
            objSocietyData("cap") = DatabaseDataSet.HotelData.Rows(0).Item("ZIPCode")
            objSocietyData("localita") = DatabaseDataSet.HotelData.Rows(0).Item("City")
            objSocietyData("provincia") = DatabaseDataSet.HotelData.Rows(0).Item("State")
            objSocietyData("telefono") = DatabaseDataSet.HotelData.Rows(0).Item("Phone")
            objSocietyData("mail") = DatabaseDataSet.HotelData.Rows(0).Item("EMail")
            objSocietyData("logo") = DatabaseDataSet.HotelData.Rows(0).Item("Logo")

            RuntimeDataSet.Tables("datiSocietari").Rows.Add(objSocietyData)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub DeleteCheckOutButtonEdit_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles DeleteCheckOutButtonEdit.ButtonClick

        e.Button.Enabled = False

        If MessageBox.Show("Cancellare definitivamente i dati di questo check out?",
                       "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            ' Deletes by the focused row's ID.
            Dim roomActLog As Integer = GridViewChekOuts.GetFocusedRowCellValue("ID")

            deleteRoomActLogData(roomActLog)

            ' The owner is refreshed only when it is a ModHotelForm; the button is re-enabled only
            ' if the user declines.
            TryCast(Owner, ModHotelForm)?.updateData()

        Else

            e.Button.Enabled = True

        End If

    End Sub

End Class
