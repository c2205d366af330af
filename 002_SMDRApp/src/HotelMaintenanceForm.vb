' Runs maintenance on the hotel data held in the database at Main.DB_PATH: purging records by a
' chosen date, removing one or all extensions, and opening an editor for one extension. Load
' points four table adapters at that database, then loadCmbData fills both extension combos from
' the Rooms table. Every action ends by calling loadCmbData again, which resets all selections and
' disables the action buttons. The checkbox, combo and date handlers decide which buttons are
' enabled, and actions that change rooms also ask an owning ModHotelForm to refresh.
Imports DevExpress.XtraEditors

Public Class HotelMaintenanceForm

    ''' <summary>
    ''' Holds the edit dialog only during btnEdit_Click, where it is disposed and reset to Nothing,
    ''' so each click builds a new dialog for the current selection.
    ''' </summary>
    Private _editForm As HotelDataEditForm

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub datePurge_EditValueChanged(sender As Object, e As EventArgs) Handles datePurge.EditValueChanged
        ' Only future dates are rejected and a date today or earlier enables purge; for example,
        ' picking tomorrow clears the editor and leaves purge disabled.
        If datePurge.DateTime > Date.Now Then
            MessageBox.Show("Data non valida.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            datePurge.EditValue = Nothing
            btnPurge.Enabled = False
        Else
            btnPurge.Enabled = True
        End If
    End Sub

    Private Sub HotelMaintenanceForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' All four adapters share this one connection string, so rooms, reminders, alerts and the
        ' activity log are read and purged in the same database file.
        Dim ConnString As String = "Data Source=""" & Main.DB_PATH & """;Persist Security Info=False"

        Me.RoomsTableAdapter.ClearBeforeFill = True
        Me.RoomsTableAdapter.Connection.ConnectionString = ConnString
        Me.TimedRemindersTableAdapter.ClearBeforeFill = True
        Me.TimedRemindersTableAdapter.Connection.ConnectionString = ConnString
        Me.AlertsTableAdapter.ClearBeforeFill = True
        Me.AlertsTableAdapter.Connection.ConnectionString = ConnString
        Me.RoomsActLogTableAdapter.ClearBeforeFill = True
        Me.RoomsActLogTableAdapter.Connection.ConnectionString = ConnString

        ' Runs last because it fills Rooms through an adapter whose connection has only just been
        ' set.
        loadCmbData()
    End Sub

    Private Sub loadDataBind()
        ' Fills the three tables that are purged by date; ClearBeforeFill, set at load, makes each
        ' fill replace the previous rows instead of appending.
        Me.RoomsActLogTableAdapter.Fill(DatabaseDataSet.RoomsActLog)
        Me.TimedRemindersTableAdapter.Fill(DatabaseDataSet.TimedReminders)
        Me.AlertsTableAdapter.Fill(DatabaseDataSet.Alerts)
    End Sub

    Private Sub cmbDelExt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDelExt.SelectedIndexChanged
        If cmbDelExt.EditValue IsNot Nothing Then
            btnRemove.Enabled = True
        Else
            btnRemove.Enabled = False
        End If
    End Sub

    Private Sub chkSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelAll.CheckedChanged
        ' Select-all overrides the combo, so removal is allowed with no extension chosen; on
        ' uncheck, the button again follows the combo selection.
        If chkSelAll.Checked Then
            cmbDelExt.Enabled = False
            btnRemove.Enabled = True
        Else
            cmbDelExt.Enabled = True
            If cmbDelExt.EditValue Is Nothing Then
                btnRemove.Enabled = False
            Else
                btnRemove.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnPurge_Click(sender As Object, e As EventArgs) Handles btnPurge.Click
        Dim res As DialogResult
        Dim tmp_dt As Date
        Dim tmp_msg As String

        tmp_msg = "Procedere con la cancellazione dei dati? " & vbCrLf & vbCrLf & "Nota bene: non sarà possibile annullare l'operazione e recuperare i dati cancellati."

        ' The second button, No, is the default, so pressing Enter does not start the irreversible
        ' purge.
        res = MessageBox.Show(tmp_msg, "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If res = DialogResult.No Then
            Exit Sub
        Else
            Me.Cursor = Cursors.WaitCursor

            Try
                ' The date is read here, before loadCmbData clears datePurge.
                tmp_dt = datePurge.DateTime

                Call loadDataBind()
                ' An exception here skips the remaining purges, PurgeHotelData and the combo reload. Purges
                ' that already ran are not undone by this method.
                Me.RoomsActLogTableAdapter.PurgeByDate(tmp_dt)
                Me.TimedRemindersTableAdapter.PurgeByDate(tmp_dt)
                Me.AlertsTableAdapter.PurgeByDate(tmp_dt)

                'Eliminazione effettuata: aggiornamento dei dati
                Call PurgeHotelData(tmp_dt)

                ' Reloading resets the date and disables purge, so a further purge needs a new
                ' date to be picked.
                Call loadCmbData()

                MessageBox.Show("Operazione conclusa con successo.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.Cursor = Cursors.Default
            End Try

        End If
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Dim res As DialogResult
        Dim tmp_msg As String

        tmp_msg = "Procedere con la rimozione dell'interno?"
        If chkSelAll.Checked Then tmp_msg = "Procedere con la rimozione di tutti gli interni?"

        tmp_msg = tmp_msg & vbCrLf & vbCrLf & "Nota bene: non sarà possibile annullare l'operazione e recuperare i dati cancellati."

        res = MessageBox.Show(tmp_msg, "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If res = DialogResult.No Then
            Exit Sub
        Else
            Me.Cursor = Cursors.WaitCursor
            ' With chkSelAll checked the combo is ignored; otherwise the selected Ext value is
            ' passed as a string. The success message appears only when the removal function
            ' returns True, but the combos are reloaded and the owner refreshed either way.
            If chkSelAll.Checked Then
                If RemoveAllExtsFromHotel() Then
                    MessageBox.Show("Operazione conclusa con successo.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If RemoveExtFromHotel(CStr(cmbDelExt.EditValue)) Then
                    MessageBox.Show("Operazione conclusa con successo.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            Call loadCmbData()

            ' The owner refreshes only when it is a ModHotelForm; with any other owner, or none,
            ' the null-conditional call does nothing.
            TryCast(Owner, ModHotelForm)?.updateData()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub cmbEditData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEditData.SelectedIndexChanged
        If cmbEditData.EditValue IsNot Nothing Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' The dialog is built with the selected Ext, which is set whenever btnEdit is enabled by
        ' the combo handler.
        If _editForm Is Nothing Then _editForm = New HotelDataEditForm(CStr(cmbEditData.EditValue))
        _editForm.ShowDialog()
        If _editForm.DialogResult = Windows.Forms.DialogResult.OK Then MessageBox.Show("Modifiche salvate correttamente.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        _editForm.Dispose()
        _editForm = Nothing

        Call loadCmbData()

        TryCast(Owner, ModHotelForm)?.updateData()
    End Sub

    ''' <summary>
    ''' Carica i dati delle combo box
    ''' </summary>
    Private Sub loadCmbData()

        ' Clearing first stops repeated reloads from duplicating entries; both combos then receive
        ' the same Ext values in Rooms row order.
        cmbDelExt.Properties.Items.Clear()
        cmbEditData.Properties.Items.Clear()

        Me.RoomsTableAdapter.Fill(DatabaseDataSet.Rooms)

        For Each rw As DataRow In DatabaseDataSet.Rooms.Rows
            cmbDelExt.Properties.Items.Add(rw.Item("Ext"))
            cmbEditData.Properties.Items.Add(rw.Item("Ext"))
        Next

        cmbDelExt.EditValue = Nothing
        cmbEditData.EditValue = Nothing
        datePurge.EditValue = Nothing

        ' The buttons are disabled after the editors are reset so that they end up off even if the
        ' change handlers fired during the reset; unchecking chkSelAll also re-enables cmbDelExt.
        btnPurge.Enabled = False
        btnEdit.Enabled = False
        btnRemove.Enabled = False
        chkSelAll.Checked = False
    End Sub

End Class
