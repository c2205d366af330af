' Merges, reloads and prints the hotel module's in-memory tables in RuntimeDataSet (Rooms,
' CheckOuts, Alerts, datiSocietari) from the SQL Server Compact database, and handles the grid
' buttons and menu items that act on them. Each refresh reads the database, fills or merges rows
' in RuntimeDataSet and hides its loading indicator in a Finally block. The archive buttons and
' the set-ready menu call ArchiveCheckOut, ArchiveAlert, ArchiveTimedReminder or the Rooms
' adapter, then call CreateRooms so the room views show the new state. RefreshAlerts keeps
' LastAlertsViewed across calls so that only alerts not seen before raise a notification.
' CreateRooms, RefreshCheckOuts and RefreshAlerts turn SQL CE error 25035 into
' A.CFM.FileSharingViolationException.
Imports System.Data.SqlServerCe
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports SMDRApp.databaseDataSetTableAdapters
Imports SMDRApp.Main

Partial Public Class ModHotelForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges the database Rooms table into RuntimeDataSet.Rooms by extension. Existing rows with a
    ''' matching Camera are updated in place, new extensions get a new row, and rows whose Camera
    ''' matches no Ext are removed, so the grid is never cleared and refilled.
    ''' </summary>
    Private Sub CreateRooms()
        ' Both layout views stop repainting while rows change, and the Finally block always pairs
        ' this with EndUpdate, even when an exception leaves the method.
        LayoutViewRooms.BeginUpdate()
        LayoutViewRoomsLight.BeginUpdate()
        Try
            ' One connection serves every per-room reminder query; SqlCeDataAdapter.Fill opens and
            ' closes it itself when it is closed.
            Dim conn = New SqlCeConnection(My.Settings.ConnectionString)
            Dim rooms As databaseDataSet.RoomsDataTable
            Dim roomsAdapter = New RoomsTableAdapter
            roomsAdapter.Connection.ConnectionString = My.Settings.ConnectionString
            rooms = roomsAdapter.GetData
            If rooms.Rows.Count > 0 Then
                For Each rm As DataRow In rooms.Rows
                    Dim ext As String
                    ext = rm("Ext")
                    ' This Try is per room, so a failure for one room shows a message and the loop
                    ' goes on to the next. Because it catches any Exception, a SqlCeException
                    ' raised here is shown and not turned into FileSharingViolationException.
                    Try
                        ' Takes the latest unarchived reminder, ranked by DateEnd when present and
                        ' by DateStart otherwise. For example, one starting 08:00 with no DateEnd
                        ' ranks at 08:00, ahead of one from 07:00 to 07:30. Ora still receives
                        ' DateStart, not maxDate.
                        Dim sql As String = "SELECT TOP 1 ID, Status, DateStart,CASE WHEN DateEnd IS NULL THEN DateStart ELSE DateEnd END AS maxDate FROM TimedReminders WHERE Ext=@Room AND Archived = 'False' ORDER BY maxDate DESC"
                        Dim da = New SqlCeDataAdapter(sql, conn)
                        da.SelectCommand.Parameters.AddWithValue("@Room", ext)
                        Dim dt = New DataTable
                        da.Fill(dt)
                        ' These stay Nothing when the room has no unarchived reminder, and
                        ' rStatus.HasValue then picks the branch that writes the row.
                        Dim rStatus As Integer? = Nothing
                        Dim rTime As DateTime? = Nothing
                        Dim rIDSveglia As Integer? = Nothing
                        If dt.Rows.Count > 0 Then
                            rStatus = dt.Rows(0)("Status")
                            rTime = dt.Rows(0)("DateStart")
                            rIDSveglia = dt.Rows(0)("ID")
                        End If
                        Dim found As Boolean = False
                        ' Linear search by Camera, so with n rooms a refresh makes up to n×n
                        ' comparisons.
                        For Each hr As DataRow In RuntimeDataSet.Tables("Rooms").Rows
                            If hr("Camera") = ext Then
                                found = True
                                hr("Stato") = rm("Status")
                                hr("CheckIn") = rm("CheckIn")
                                ' Rooms without a reminder get DBNull in the reminder columns,
                                ' which is what ArchiveTimedReminderButton_Click checks before reading ID Sveglia.
                                If rStatus.HasValue Then
                                    hr("Stato Sveglia") = rStatus
                                    hr("Ora") = rTime
                                    hr("ID Sveglia") = rIDSveglia
                                    hr("ImgRecord") = 0
                                Else
                                    hr("Stato Sveglia") = DBNull.Value
                                    hr("Ora") = DBNull.Value
                                    hr("ID Sveglia") = DBNull.Value
                                    hr("ImgRecord") = 0
                                End If
                                ' Only the first runtime row with this extension is updated.
                                Exit For
                            End If
                        Next
                        If Not found Then
                            ' An extension not yet shown gets a new row filled with the same
                            ' values as the update branch.
                            Dim newOnTimer As DataRow = RuntimeDataSet.Tables("Rooms").NewRow
                            newOnTimer("Camera") = ext
                            newOnTimer("Stato") = rm("Status")
                            newOnTimer("CheckIn") = rm("CheckIn")
                            If rStatus.HasValue Then
                                newOnTimer("Stato Sveglia") = rStatus
                                newOnTimer("Ora") = rTime
                                newOnTimer("ID Sveglia") = rIDSveglia
                                newOnTimer("ImgRecord") = 0
                            Else
                                newOnTimer("Stato Sveglia") = DBNull.Value
                                newOnTimer("Ora") = DBNull.Value
                                newOnTimer("ID Sveglia") = DBNull.Value
                                newOnTimer("ImgRecord") = 0
                            End If
                            RuntimeDataSet.Tables("Rooms").Rows.Add(newOnTimer)
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Next
            End If

            'elimino rooms Rimosse
            Dim NonExitiRooms As Boolean
            ' Removing a row while For Each walks the same Rows collection invalidates the
            ' enumerator, so each pass removes at most one row and leaves. The Do loop repeats
            ' until a pass removes nothing, so removing k rooms takes k+1 passes.
            Do
                NonExitiRooms = True
                For Each hr As DataRow In RuntimeDataSet.Tables("Rooms").Rows
                    Dim found As Boolean = False
                    ' rooms is the table read at the start, so when the database has no rooms this
                    ' loop removes every runtime row.
                    For Each r As DataRow In rooms.Rows
                        If hr("Camera") = r("Ext") Then
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        RuntimeDataSet.Tables("Rooms").Rows.Remove(hr)
                        NonExitiRooms = False
                        Exit For
                    End If
                Next
            Loop Until NonExitiRooms = True
        Catch sex As SqlCeException
            ' Error 25035 is rethrown as A.CFM.FileSharingViolationException for the caller to handle instead of being
            ' shown; the Finally block still ends the grid updates and hides the loading panel.
            If sex.NativeError = 25035 Then
                Throw New A.CFM.FileSharingViolationException
            Else
                MessageBox.Show(sex.Message)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            LayoutViewRooms.EndUpdate()
            LayoutViewRoomsLight.EndUpdate()
            waitGifRooms.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Reloads RuntimeDataSet.CheckOuts with every unarchived log entry that has a CheckOut, newest
    ''' first. Ext is aliased to Room, the name PrintReport reads from the focused row.
    ''' </summary>
    Private Sub RefreshCheckOuts()
        Try
            ' Builds its own connection string from DB_PATH, wrapped in Chr(34) quotes so the path
            ' stays one value, rather than using My.Settings.ConnectionString as CreateRooms does.
            Dim conn As String = "Data Source=" & Chr(34) & DB_PATH & Chr(34) & ";Persist Security Info=False"
            Dim scon = New SqlCeConnection(conn)
            Dim sql = "SELECT ID, Ext as Room, CheckIn, CheckOut FROM RoomsActLog WHERE (NOT (CheckOut IS NULL)) AND (Archived = 'False') ORDER BY CheckOut DESC"
            Dim scmd = New SqlCeDataAdapter(sql, scon)
            Dim sdt = New DataTable
            scmd.Fill(sdt)
            ' The table is cleared only after Fill has succeeded, so a failed query leaves the
            ' previous rows on screen.
            RuntimeDataSet.Tables("CheckOuts").Clear()
            For Each dr As DataRow In sdt.Rows
                ' ImportRow copies each row's values into the runtime table, matching columns by
                ' name.
                RuntimeDataSet.Tables("CheckOuts").ImportRow(dr)
            Next
        Catch sex As SqlCeException
            If sex.NativeError = 25035 Then
                Throw New A.CFM.FileSharingViolationException
            Else
                MessageBox.Show(sex.Message)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            waitGifCheckOuts.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Reloads RuntimeDataSet.Alerts the same way as the check-outs, then notifies for each alert
    ''' whose ID is not yet in LastAlertsViewed.
    ''' </summary>
    Private Sub RefreshAlerts()
        Try
            Dim conn As String = "Data Source=" & Chr(34) & DB_PATH & Chr(34) & ";Persist Security Info=False"
            Dim scon = New SqlCeConnection(conn)
            Dim sql = "SELECT ID, DateTime, Gravity, Ext, Message, Type, RefID FROM Alerts WHERE Archived = 'False' ORDER BY DateTime DESC"
            Dim scmd = New SqlCeDataAdapter(sql, scon)
            Dim sdt = New DataTable
            scmd.Fill(sdt)
            RuntimeDataSet.Tables("Alerts").Clear()
            For Each dr As DataRow In sdt.Rows
                RuntimeDataSet.Tables("Alerts").ImportRow(dr)
            Next
            ' On the first call every loaded alert is marked seen without notifying, so alerts
            ' already present at startup do not pop up.
            If FirstAlertViewer Then
                FirstAlertViewer = False
                For Each aRow As runtimeDataSet.AlertsRow In RuntimeDataSet.Alerts.Rows
                    LastAlertsViewed.Add(aRow.ID)
                Next
            Else
                For Each aRow As runtimeDataSet.AlertsRow In RuntimeDataSet.Alerts.Rows
                    If Not LastAlertsViewed.Contains(aRow.ID) Then
                        ' Type 0 alerts get 30 * 1000 as newNotify's third argument, every other
                        ' type 20 * 1000.
                        Select Case aRow.Type
                            Case 0
                                ' The ID is recorded only when newNotify returns True, so an alert
                                ' whose notification was not shown is tried again on the next
                                ' refresh.
                                If newNotify(aRow.Message, "Camera: " & aRow.Ext, 30 * 1000, aRow.Type) Then
                                    Beep()
                                    LastAlertsViewed.Add(aRow.ID)
                                End If
                            Case Else
                                If newNotify(aRow.Message, "Camera: " & aRow.Ext, 20 * 1000, aRow.Type) Then
                                    Beep()
                                    LastAlertsViewed.Add(aRow.ID)
                                End If
                        End Select
                    End If
                Next
            End If

        Catch sex As SqlCeException
            If sex.NativeError = 25035 Then
                Throw New A.CFM.FileSharingViolationException
            Else
                MessageBox.Show(sex.Message)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            waitGifAlerts.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Copies the hotel record into a fresh datiSocietari row under the runtime column names. Only
    ''' row 0 of HotelData is read; if HotelData is empty, Rows(0) throws and the message box shows
    ''' that error.
    ''' </summary>
    Private Sub RefreshHotelData()
        Try
            ' Both tables are cleared first, so repeated calls leave at most one datiSocietari
            ' row.
            RuntimeDataSet.Tables("datiSocietari").Clear()
            DatabaseDataSet.HotelData.Clear()
            HotelDataTableAdapter1.Fill(DatabaseDataSet.HotelData)
            Dim uRow As DataRow = RuntimeDataSet.Tables("datiSocietari").NewRow
            uRow("ragioneSociale") = DatabaseDataSet.HotelData.Rows(0)("Name")
            uRow("indirizzo") = DatabaseDataSet.HotelData.Rows(0)("Address")
            uRow("cap") = DatabaseDataSet.HotelData.Rows(0)("ZIPCode")
            uRow("localita") = DatabaseDataSet.HotelData.Rows(0)("City")
            uRow("provincia") = DatabaseDataSet.HotelData.Rows(0)("State")
            uRow("telefono") = DatabaseDataSet.HotelData.Rows(0)("Phone")
            uRow("mail") = DatabaseDataSet.HotelData.Rows(0)("EMail")
            uRow("logo") = DatabaseDataSet.HotelData.Rows(0)("Logo")
            RuntimeDataSet.Tables("datiSocietari").Rows.Add(uRow)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The pressed button stays disabled while the archive and the rooms rebuild run, so a second
    ''' click cannot start another archive. The ID comes from the focused check-out row.
    ''' </summary>
    Private Sub ArchiveCheckOutButton_Click(sender As Object, e As ButtonPressedEventArgs) Handles ArchiviaCheckOutButtonEdit.ButtonClick
        e.Button.Enabled = False
        Cursor = Cursors.WaitCursor
        Dim ID As Integer = GridViewChekOuts.GetFocusedRowCellValue("ID")
        ArchiveCheckOut(ID)
        ' Rebuilds the room views so they reflect the database after the archive.
        CreateRooms()
        Cursor = Cursors.Default
        e.Button.Enabled = True
    End Sub

    ''' <summary>
    ''' RefID and Type can be DBNull in the focused row. They then stay Nothing, because assigning
    ''' DBNull.Value to a nullable Integer or Short would throw.
    ''' </summary>
    Private Sub ArchiveAlertButton_Click(sender As Object, e As ButtonPressedEventArgs) Handles ArchiviaAlertsButtonEdit.ButtonClick
        e.Button.Enabled = False
        Dim ID As Integer = GridViewAlerts.GetFocusedRowCellValue("ID")
        Dim RefID As Integer? = Nothing
        Dim WefType As Short? = Nothing
        If Not GridViewAlerts.GetFocusedRowCellValue("RefID").Equals(DBNull.Value) Then
            RefID = GridViewAlerts.GetFocusedRowCellValue("RefID")
        End If
        If Not GridViewAlerts.GetFocusedRowCellValue("Type").Equals(DBNull.Value) Then
            WefType = GridViewAlerts.GetFocusedRowCellValue("Type")
        End If
        ArchiveAlert(ID, RefID, WefType)
        CreateRooms()
        e.Button.Enabled = True
    End Sub

    Private Sub ArchiveTimedReminderButton_Click(sender As Object, e As ButtonPressedEventArgs) Handles btnArchiviaSvegliaCamera.ButtonClick
        e.Button.Enabled = False
        Cursor = Cursors.WaitCursor
        ' When the focused room has no reminder, the click only toggles the button and the cursor.
        If Not LayoutViewRooms.GetFocusedRowCellValue("ID Sveglia").Equals(DBNull.Value) Then
            Dim ID As Integer = LayoutViewRooms.GetFocusedRowCellValue("ID Sveglia")
            ArchiveTimedReminder(ID)
            CreateRooms()
        End If
        Cursor = Cursors.Default
        e.Button.Enabled = True
    End Sub

    ''' <summary>
    ''' Refreshes datiSocietari first so the report reads current hotel data. It then passes the
    ''' focused check-out's room and dates to A.CFC.GenerateCheckOutReport and opens a preview only
    ''' when that returns True.
    ''' </summary>
    Private Sub PrintReport(sender As Object, e As ButtonPressedEventArgs) Handles StampaCheckOutButtonEdit.ButtonClick
        e.Button.Enabled = False
        Cursor = Cursors.WaitCursor
        'refresh daticliente
        RefreshHotelData()
        Dim room As String = GridViewChekOuts.GetFocusedRowCellValue("Room")
        Dim checkIn As DateTime = GridViewChekOuts.GetFocusedRowCellValue("CheckIn")
        Dim checkOut As DateTime = GridViewChekOuts.GetFocusedRowCellValue("CheckOut")
        If A.CFC.GenerateCheckOutReport(room, checkIn, checkOut, RuntimeDataSet) Then
            Try
                ' A layout in Reports\Custom replaces the default file whenever it exists.
                Dim fileToOpen As String = Application.StartupPath & "\Reports\ReportCheckOut.repx"
                If IO.File.Exists(Application.StartupPath & "\Reports\Custom\ReportCheckOut.repx") Then
                    fileToOpen = Application.StartupPath & "\Reports\Custom\ReportCheckOut.repx"
                End If
                Dim report As DevExpress.XtraReports.UI.XtraReport = DevExpress.XtraReports.UI.XtraReport.FromFile(fileToOpen, True)
                report.DataSource = RuntimeDataSet
                ' The totals are read from A.CFC after GenerateCheckOutReport has returned and
                ' become report parameters.
                report.Parameters("durataTotaleChiamate").Value = A.CFC.TotalDuration
                report.Parameters("costoTotaleChiamate").Value = A.CFC.TotalCost
                ' Using disposes the print tool once the modal preview closes.
                Using printTool As New DevExpress.XtraReports.UI.ReportPrintTool(report)
                    printTool.ShowRibbonPreviewDialog()
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show("Errore durante l'elaborazione del report di stampa.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' The totals are reset on both branches, so a later report cannot reuse this one's values.
        A.CFC.TotalDuration = String.Empty
        A.CFC.TotalCost = Nothing
        Cursor = Cursors.Default
        e.Button.Enabled = True
    End Sub

    ''' <summary>
    ''' The dialog is created per click, then disposed and set to Nothing, so each opening starts
    ''' from a fresh form. The message appears only after an OK result.
    ''' </summary>
    Private Sub ShowHotelData(sender As Object, e As ItemClickEventArgs) Handles btnEditData.ItemClick
        If hotelDataFrm Is Nothing Then
            hotelDataFrm = New HotelDataForm
        End If
        hotelDataFrm.ShowDialog()
        If hotelDataFrm.DialogResult = DialogResult.OK Then
            MessageBox.Show("Impostazioni salvate.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        hotelDataFrm.Dispose()
        hotelDataFrm = Nothing
    End Sub

    ''' <summary>
    ''' The history form is modeless and owned by this form. The field keeps one instance, so a
    ''' second click brings the open window forward instead of opening another.
    ''' </summary>
    Private Sub ShowCheckOutsHistory(sender As Object, e As ItemClickEventArgs) Handles btnStoricoCheckOut.ItemClick
        If hotelCheckOutFrm Is Nothing Then
            hotelCheckOutFrm = New CheckOutHistoryForm
        End If
        hotelCheckOutFrm.Show(Me)
        hotelCheckOutFrm.BringToFront()
    End Sub

    ''' <summary>
    ''' A closed modeless form is disposed and cannot be shown again, so clearing the field lets the
    ''' next click create a new one.
    ''' </summary>
    Private Sub CloseCheckOutsHistory() Handles hotelCheckOutFrm.FormClosed
        hotelCheckOutFrm = Nothing
    End Sub

    Private Sub CloseModHotel(sender As Object, e As ItemClickEventArgs) Handles btnEsci.ItemClick
        Close()
    End Sub

    ''' <summary>
    ''' Same single-instance pattern as the check-out history window.
    ''' </summary>
    Private Sub ShowHotelMaintenance(sender As Object, e As ItemClickEventArgs) Handles btnMaintenance.ItemClick
        If hotelMaintenanceFrm Is Nothing Then
            hotelMaintenanceFrm = New HotelMaintenanceForm
        End If
        hotelMaintenanceFrm.Show(Me)
        hotelMaintenanceFrm.BringToFront()
    End Sub

    Private Sub CloseHotelMaintenance() Handles hotelMaintenanceFrm.FormClosed
        hotelMaintenanceFrm = Nothing
    End Sub

    Private Sub RoomsContextMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles RoomsContextMenu.Opening
        ' The menu opens only for a room whose Stato is 2; for any other value opening is
        ' cancelled.
        Dim stato As Short = RuntimeDataSet.Rooms.Rows(RoomsBindingSource.Position)("Stato")
        If stato <> 2 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads DatabaseDataSet.Rooms, sets Status to 1 on the selected room's row and saves it. It
    ''' then rebuilds the room views and calls NotifyHotelDataChanged.
    ''' </summary>
    Private Sub SetRoomReadyMenu_Click(sender As Object, e As EventArgs) Handles ImpostaCameraProntaToolStripMenuItem.Click
        Try
            Dim dbt As New SMDRApp.databaseDataSetTableAdapters.RoomsTableAdapter
            dbt.Connection.ConnectionString = My.Settings.ConnectionString
            dbt.Fill(DatabaseDataSet.Rooms)
            ' The grid Position indexes RuntimeDataSet.Rooms, whose order differs from DatabaseDataSet.Rooms
            ' (ordered by Ext): the database row is the one whose Ext is the selected room.
            Dim camera As String = RuntimeDataSet.Rooms.Rows(RoomsBindingSource.Position)("Camera")
            For Each row As DataRow In DatabaseDataSet.Rooms.Rows
                ' Every row with this extension gets Status 1, not just the first.
                If row("Ext") = camera Then row("Status") = 1
            Next
            ' Update sends the edited row back to the database through the adapter's connection
            ' set above.
            dbt.Update(DatabaseDataSet.Rooms)
            CreateRooms()
            NotifyHotelDataChanged()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
End Class
