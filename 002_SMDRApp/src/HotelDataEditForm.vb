' Edits the activity log of the room passed to the constructor. On load, the room's rows are
' pulled into the in-memory RoomsActLog table. The toolbar buttons then delete a row, toggle its
' archived flag, change its check-in and check-out through a dialog limited by the neighbouring
' rows, or add a new row through another dialog. All edits stay in memory and set unsavedChanges.
' Save writes them to the database through the table adapter, refreshes the views and closes the
' form.
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports SMDRApp.Main
Public Class HotelDataEditForm
    Private Room As String
    ''' <summary>
    ''' Set by every editing handler and read by Exit and Save. It is never cleared, because a
    ''' confirmed save always closes the form.
    ''' </summary>
    Private unsavedChanges As Boolean = False
    Sub New(ByVal Room As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Room = Room
        Me.lblRoom.Caption = "Camera n. " & Me.Room
    End Sub


    Private Sub HotelDataEditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The path is wrapped in quotes so that a path containing spaces still parses. The
        ' adapter's connection is set before FillByRoom because the same connection is used later
        ' by Update.
        Dim connectionString = "Data Source=""" & DB_PATH & _
                      """;Persist Security Info=False"
        ' Clearing first leaves only the rows of this room in the table, so Save sees no rows from
        ' other rooms.
        Me.RoomsActLogTableAdapter.ClearBeforeFill = True
        Me.RoomsActLogTableAdapter.Connection.ConnectionString = connectionString
        Me.RoomsActLogTableAdapter.FillByRoom(Me.DatabaseDataSet.RoomsActLog, Room)
    End Sub

    Private Sub btnEsci_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnEsci.ItemClick
        If Me.unsavedChanges Then
            ' Button2 is the default, so pressing Enter keeps the form open instead of discarding
            ' the edits.
            If MessageBox.Show("Uscire senza salvare le modifiche?", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.OK Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub deleteButtonEdit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles deleteButtonEdit.ItemClick
        Dim currentRowIndex As Integer = Me.GridViewRoomsActLog.FocusedRowHandle

        ' DeleteRow only marks the focused row as deleted in the data table. The database row is
        ' removed when Save calls Update.
        Me.GridViewRoomsActLog.DeleteRow(currentRowIndex)
        Me.unsavedChanges = True
    End Sub

    Private Sub toggleButtonEdit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles toggleButtonEdit.ItemClick
        ' Only rows that already have a CheckOut value can be archived. A row that is still
        ' checked in gets a message instead.
        If Not IsDBNull(GridViewRoomsActLog.GetFocusedRowCellValue("CheckOut")) Then
            Dim archiviato As Boolean = GridViewRoomsActLog.GetFocusedRowCellValue("Archived")
            GridViewRoomsActLog.SetFocusedRowCellValue("Archived", Not archiviato)
            ' UpdateCurrentRow commits the cell change to the underlying data row, so Update will
            ' see it.
            GridViewRoomsActLog.UpdateCurrentRow()
            Me.unsavedChanges = True
        Else
            MessageBox.Show("E' possibile archiviare solo righe in check-out.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub editButtonEdit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles editButtonEdit.ItemClick
        ' The neighbouring visible rows give the limits for the edit dialog. If there is no
        ' previous or next row, that limit stays Nothing.
        Dim prevRow As DataRow = GridViewRoomsActLog.GetDataRow(GridViewRoomsActLog.GetPrevVisibleRow(GridViewRoomsActLog.FocusedRowHandle))
        Dim nextRow As DataRow = GridViewRoomsActLog.GetDataRow(GridViewRoomsActLog.GetNextVisibleRow(GridViewRoomsActLog.FocusedRowHandle))

        Dim prevCheckOut As Nullable(Of DateTime) = Nothing
        Dim nextCheckIn As Nullable(Of DateTime) = Nothing

        If prevRow IsNot Nothing Then
            ' A previous stay that is still open has no CheckOut, so its CheckIn becomes the lower
            ' limit. For example, a previous row with CheckIn 10:00 and no CheckOut gives
            ' prevCheckOut = 10:00.
            If Not IsDBNull(prevRow.Item("CheckOut")) Then
                prevCheckOut = prevRow.Item("CheckOut")
            Else
                prevCheckOut = prevRow.Item("CheckIn")
            End If
        End If
        If nextRow IsNot Nothing Then
            nextCheckIn = nextRow.Item("CheckIn")
        End If

        Dim CheckOut As Nullable(Of DateTime) = Nothing
        Dim CheckIn As DateTime = CDate(GridViewRoomsActLog.GetFocusedRowCellValue("CheckIn"))
        ' CheckOut stays Nothing when the cell holds DBNull, which tells the dialog the guest is
        ' still checked in.
        If Not GridViewRoomsActLog.GetFocusedRowCellValue("CheckOut").Equals(DBNull.Value) Then
            CheckOut = GridViewRoomsActLog.GetFocusedRowCellValue("CheckOut")
        End If
        Dim checkOutEditForm As New HotelCheckOutEditForm(CheckIn, CheckOut, prevCheckOut, nextCheckIn)

        checkOutEditForm.ShowDialog()
        ' The dialog's values are written back only on OK. The dialog is disposed whether it was
        ' confirmed or cancelled.
        If checkOutEditForm.DialogResult = Windows.Forms.DialogResult.OK Then
            GridViewRoomsActLog.SetRowCellValue(GridViewRoomsActLog.FocusedRowHandle, "CheckIn", checkOutEditForm.CheckIn)
            GridViewRoomsActLog.SetRowCellValue(GridViewRoomsActLog.FocusedRowHandle, "CheckOut", checkOutEditForm.CheckOut)
            GridViewRoomsActLog.UpdateCurrentRow()
            Me.unsavedChanges = True
        End If
        checkOutEditForm.Dispose()
        checkOutEditForm = Nothing
    End Sub

    Private Sub insertButtonEdit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles insertButtonEdit.ItemClick
        ' The dialog receives the grid view itself, not a copy of its data.
        Dim checkInOutsertForm As New HotelNewCheckOutForm(Me.GridViewRoomsActLog)

        checkInOutsertForm.ShowDialog()
        If checkInOutsertForm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' AddNewRow focuses the new row, so FocusedRowHandle gives its handle. Every row
            ' inserted here is saved with Archived set to True.
            Me.GridViewRoomsActLog.AddNewRow()
            Dim rowHandle = GridViewRoomsActLog.FocusedRowHandle
            'NOTA: NON SALVARE LA CHIAVE PRIMARIA ALL'INTERNO NEL COSTRUTTORE O METODO CreateInstance DELLA TABELLA MA SOLO DOPO AVER AGGIUNTO UNA 
            'RIGA AL GRID (E QUINDI AL DATAVIEW E QUINDI AL DATASOURCE)
            Me.GridViewRoomsActLog.SetRowCellValue(rowHandle, "Ext", Me.Room)
            Me.GridViewRoomsActLog.SetRowCellValue(rowHandle, "CheckIn", checkInOutsertForm.CheckIn)
            Me.GridViewRoomsActLog.SetRowCellValue(rowHandle, "CheckOut", checkInOutsertForm.CheckOut)
            Me.GridViewRoomsActLog.SetRowCellValue(rowHandle, "Archived", True)
            ' The row object is kept because committing the new row may move it. The loop below
            ' finds its data-row index and refocuses it; if no match is found, the focus is left
            ' unchanged.
            Dim row = GridViewRoomsActLog.GetRow(rowHandle)

            Me.GridViewRoomsActLog.UpdateCurrentRow()
            For index As Integer = 0 To GridViewRoomsActLog.DataRowCount - 1
                If GridViewRoomsActLog.GetRow(index).Equals(row) Then
                    Me.GridViewRoomsActLog.FocusedRowHandle = index
                    Exit For
                End If
            Next
            Me.unsavedChanges = True
        End If
        checkInOutsertForm.Dispose()
        checkInOutsertForm = Nothing
    End Sub

    Private Sub btnSave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSave.ItemClick
        If Me.unsavedChanges Then
            ' Each Chr(13) & Chr(10) pair is a line break, so the warning appears as a separate
            ' paragraph.
            If MessageBox.Show("Applicare le modifiche ai dati?" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Non sarà possibile annullare le modifiche apportate. Prima di procedere si consiglia di effettuare un backup del database.", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                Try
                    ' Update sends the inserts, updates and deletes for every changed row. On
                    ' success the result is OK. On an exception the message is shown and the
                    ' result is Abort, yet the Finally block still refreshes the views and closes
                    ' the form.
                    Me.RoomsActLogTableAdapter.Update(Me.DatabaseDataSet.RoomsActLog)
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                Finally
                    RefreshDatabaseViews()
                    Me.Close()
                End Try
            End If
        End If
    End Sub
End Class
