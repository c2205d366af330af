' Keeps the hotel form's views and status bar in step with data and service state reported from
' other threads. Callers pass a new HTS value to checkDataUpdate, which triggers a refresh only
' when the value is greater than the one stored in Main.LastHTS. That refresh is marshalled onto
' the UI thread through Invoke. refreshAllViews then reloads check-outs, alerts and rooms in that
' order, retrying each step on file sharing violations. updateStatus works the same way for the
' status label, acting only when STATUS_CONN differs from the last state shown.
Imports SMDRApp.Main
Partial Public Class ModHotelForm
    Inherits System.Windows.Forms.Form

    Private WithEvents hotelCheckOutFrm As CheckOutHistoryForm
    Private WithEvents hotelMaintenanceFrm As HotelMaintenanceForm

    ''' <summary>
    ''' Last STATUS_CONN value shown in the status bar. It is Nothing until the first successful
    ''' Invoke, so the first updateStatus call always raises the event.
    ''' </summary>
    Private lastStateDetection As Nullable(Of Integer)
    ''' <summary>
    ''' Serializes runs of refreshAllViews; cLockDataUpdate makes the compare-and-store of
    ''' Main.LastHTS atomic across callers.
    ''' </summary>
    Private cLockFormUpdate As New Object
    Private cLockDataUpdate As New Object

    Friend WithEvents HotelDataTableAdapter1 As SMDRApp.databaseDataSetTableAdapters.HotelDataTableAdapter

    Private Event updateDataEvent As updateDataDelegate
    Private Event updateStateEvent As updateStateDelegate

    Private Sub ModHotelForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        HotelDataTableAdapter1.Connection.ConnectionString = My.Settings.ConnectionString
        StatusLabel.Text = "..."

        Me.HotelDataTableAdapter1.Fill(Me.databaseDataSet.HotelData)

        ' An empty table gets one row with an empty Name, saved at once, so HotelData holds at
        ' least one row after load.
        If databaseDataSet.HotelData.Rows.Count = 0 Then
            Dim row As DataRow = databaseDataSet.HotelData.NewRow
            row("Name") = ""
            Me.databaseDataSet.HotelData.AddHotelDataRow(row)
            HotelDataTableAdapter1.Update(databaseDataSet.HotelData)
        End If

        Me.LayoutViewRooms.Columns("Camera").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
        Me.LayoutViewRoomsLight.Columns("Camera").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
        Me.GridViewChekOuts.Columns("CheckOut").SortOrder = DevExpress.Data.ColumnSortOrder.Descending
        Me.GridViewAlerts.Columns("DateTime").SortOrder = DevExpress.Data.ColumnSortOrder.Descending

        ' The first load goes through the same event and Invoke path used by later updates.
        Call updateOnForm()

    End Sub

    ''' <summary>
    ''' Child forms are closed and their references cleared, so updateData no longer forwards to
    ''' them.
    ''' </summary>
    Private Sub ModHotelForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If hotelCheckOutFrm IsNot Nothing Then
            hotelCheckOutFrm.Close()
            hotelCheckOutFrm = Nothing
        End If

        If hotelMaintenanceFrm IsNot Nothing Then
            hotelMaintenanceFrm.Close()
            hotelMaintenanceFrm = Nothing
        End If

    End Sub

    Public Sub checkDataUpdate(newHTS As Long)
        SyncLock cLockDataUpdate
            ' Example: with LastHTS 100, a newHTS of 100 does nothing, while 101 refreshes and
            ' then stores 101. The store happens only after updateData returns, still inside the
            ' lock.
            If Main.LastHTS IsNot Nothing Then
                'Aggiorna stato e dati solo se il nuovo HTS è diverso
                If (newHTS > Main.LastHTS) Then
                    Call updateData()
                    Main.LastHTS = newHTS
                End If
            Else
                Call updateData()
                Main.LastHTS = newHTS
            End If
        End SyncLock

    End Sub

    Public Sub updateData()
        RaiseEvent updateDataEvent()

        ' Taking a local copy means a concurrent close that sets the field to Nothing cannot
        ' change the reference between the check and the call.
        Dim checkOutFrm As CheckOutHistoryForm = hotelCheckOutFrm
        If checkOutFrm IsNot Nothing AndAlso Not checkOutFrm.IsDisposed Then
            checkOutFrm.updateData()
        End If

    End Sub

    Public Sub updateStatus()
        If (lastStateDetection Is Nothing OrElse lastStateDetection <> STATUS_CONN) Then
            RaiseEvent updateStateEvent()
        End If
    End Sub

    Private Sub updateOnForm() Handles Me.updateDataEvent

        Dim del As New updateUIDataDelegate(AddressOf refreshAllViews)
        Try
            ' Invoke blocks the caller until refreshAllViews finishes on the UI thread. Any
            ' exception is caught and ignored here, so it never reaches the caller.
            Me.Invoke(del)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub refreshAllViews()
        Dim n As Integer
        Dim retry As Boolean
        Dim topEx1 As A.CFM.FileSharingViolationException
        Dim topEx2 As A.CFM.FileSharingViolationException
        Dim topEx3 As A.CFM.FileSharingViolationException

        SyncLock cLockFormUpdate

            ' Shows the wait animations and forces a repaint, because the UI thread stays busy for
            ' the whole method.
            Me.waitGifRooms.Visible = True
            Me.waitGifCheckOuts.Visible = True
            Me.waitGifAlerts.Visible = True
            Me.Refresh()

            'L'inizializzazione del database va fatta immediatamente a questo sottossitema
            retry = False
            ' Allows up to 10 attempts with a one-second pause after each failure. n drops only on
            ' failure, so it reaches 0 only after ten failures in a row, and then the last
            ' exception's message is shown.
            n = 10
            Do
                Try
                    RefreshCheckOuts()
                    retry = False
                Catch ex As A.CFM.FileSharingViolationException
                    topEx1 = ex
                    n = n - 1
                    retry = True
                    Threading.Thread.Sleep(1000)
                End Try
            Loop Until retry = False Or n = 0
            If n = 0 Then MessageBox.Show(topEx1.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Me.Refresh()

            retry = False
            ' Same retry pattern, applied to the alerts.
            n = 10
            Do
                Try
                    RefreshAlerts()
                    retry = False
                Catch ex As A.CFM.FileSharingViolationException
                    topEx2 = ex
                    n = n - 1
                    retry = True
                    Threading.Thread.Sleep(1000)
                End Try
            Loop Until retry = False Or n = 0
            If n = 0 Then MessageBox.Show(topEx2.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Me.Refresh()


            retry = False
            ' Same retry pattern, applied to building the rooms.
            n = 10
            Do
                Try
                    CreateRooms()
                    retry = False
                Catch ex As A.CFM.FileSharingViolationException
                    topEx3 = ex
                    n = n - 1
                    retry = True
                    Threading.Thread.Sleep(1000)
                End Try
            Loop Until retry = False Or n = 0
            If n = 0 Then MessageBox.Show(topEx3.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Me.Refresh()
        End SyncLock

    End Sub


    ''' <summary>
    ''' Only states 0, 1 and 2 change the label; any other value leaves it as it was.
    ''' </summary>
    Private Sub changeStatusBar(state As Integer)
        Select Case state
            Case 0
                StatusLabel.Image = StatoImageCollection.Images(0)
                StatusLabel.Text = "Servizio non in esecuzione o non raggiungibile"
            Case 1
                StatusLabel.Image = StatoImageCollection.Images(1)
                StatusLabel.Text = "Stato servizio: OK"
            Case 2
                StatusLabel.Image = StatoImageCollection.Images(2)
                StatusLabel.Text = "Stato servizio: Non connesso al centralino"
        End Select

    End Sub

    Private Sub updateStateEventHandler() Handles Me.updateStateEvent
        Dim newState As Integer = STATUS_CONN

        Dim del As New changeStatusBarDelegate(AddressOf changeStatusBar)
        Try
            Me.Invoke(del, newState)
            ' The state is recorded only when Invoke succeeds, so a failed update is tried again
            ' on the next updateStatus call.
            lastStateDetection = newState
        Catch ex As Exception

        End Try
    End Sub

End Class
