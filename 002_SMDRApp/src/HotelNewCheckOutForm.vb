' Lets the user insert a new check-in/check-out interval into a gap between the stays already
' listed in the supplied grid view. Choosing a check-in finds the first row whose CheckIn is later
' and checks that the new date is not before the previous row's end. That sets the bounds
' ckoBefore and ckiBefore, which the check-out date must then fall within. Only a valid check-out
' fills the public CheckIn and CheckOut fields and enables Accept. The caller reads them when the
' dialog returns OK.
Imports DevExpress.XtraGrid.Views.Grid
Public Class HotelNewCheckOutForm

    ''' <summary>
    ''' Filled only after a check-out passes validation in CheckOutChanged.
    ''' </summary>
    Public CheckIn As Date? = Nothing
    Public CheckOut As Date? = Nothing
    ''' <summary>
    ''' Rows are read by index, and the search takes the first later CheckIn, so rows are expected
    ''' in ascending CheckIn order.
    ''' </summary>
    Private View As GridView
    ''' <summary>
    ''' ckiBefore is the upper bound for check-out, and ckoBefore is first the previous stay's end,
    ''' then the lower bound.
    ''' </summary>
    Private ckiBefore As Date? = Nothing
    Private ckoBefore As Date? = Nothing
    Public Sub New(ByRef GridView As GridView)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        View = GridView
    End Sub

    Private Sub HotelNewCheckOutForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        dateCheckIn.EditValue = Nothing
        dateCheckOut.EditValue = Nothing

        dateCheckIn.Enabled = True
        ' Check-out and Accept stay locked until a check-in has been validated.
        dateCheckOut.Enabled = False
        btnAccept.Enabled = False

        ' Attached after the editors are cleared, so the initial reset triggers no validation.
        AddHandler dateCheckIn.EditValueChanged, AddressOf CheckInChanged
        AddHandler dateCheckOut.EditValueChanged, AddressOf CheckOutChanged
    End Sub

    Private Sub CheckInChanged(sender As Object, e As EventArgs)
        ' Detached because this method resets editor values, which would otherwise re-enter these
        ' handlers.
        RemoveHandler dateCheckIn.EditValueChanged, AddressOf CheckInChanged
        RemoveHandler dateCheckOut.EditValueChanged, AddressOf CheckOutChanged

        If dateCheckIn.EditValue IsNot Nothing Then
            Dim Valid As Boolean = True
            Dim Msg As String = ""
            Dim row As Integer? = Nothing

            ckoBefore = Nothing
            btnAccept.Enabled = False

            ' Finds the first existing stay that starts after the entered check-in.
            For i As Integer = 0 To View.DataRowCount - 1
                If dateCheckIn.DateTime < CDate(View.GetRowCellValue(i, "CheckIn")) Then
                    row = i
                    Exit For
                End If
            Next

            If row.HasValue Then
                If row > 0 Then
                    ' A stay without a check-out is bounded by its own check-in.
                    If View.GetRowCellValue(row - 1, "CheckOut").Equals(DBNull.Value) Then
                        ckoBefore = CDate(View.GetRowCellValue(row - 1, "CheckIn"))
                    Else
                        ckoBefore = CDate(View.GetRowCellValue(row - 1, "CheckOut"))
                    End If
                End If

                ckiBefore = CDate(View.GetRowCellValue(row, "CheckIn"))
            Else
                ' With no later stay, the date is rejected, so new intervals can only go before an
                ' existing stay.
                Valid = False
                If View.DataRowCount > 0 Then
                    Msg = "La data di check in deve essere inferiore a " & View.GetRowCellValue(View.DataRowCount - 1, "CheckIn").ToString
                Else
                    Msg = "Nessun intervallo check in-check out esistente."
                End If
            End If

            If Valid AndAlso ckoBefore.HasValue Then
                ' Example: rows at day 1 to 5 and from day 10. Check-in 7 gives ckoBefore 5 and
                ' ckiBefore 10, so it is accepted, but check-in 3 is rejected.
                If dateCheckIn.DateTime < ckoBefore Then
                    Valid = False
                    Msg = "La data di check in inserita fa parte di un intervallo check in-check out esistente."
                End If
            End If

            If Valid Then
                ' The new check-in becomes the lower bound for check-out, so in the example above
                ' check-out must lie between 7 and 10.
                ckoBefore = dateCheckIn.DateTime
                dateCheckOut.EditValue = Nothing
                dateCheckOut.Enabled = True
            Else
                MessageBox.Show(Msg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                dateCheckIn.EditValue = Nothing
                dateCheckOut.EditValue = Nothing
                dateCheckOut.Enabled = False
            End If
        End If

        AddHandler dateCheckIn.EditValueChanged, AddressOf CheckInChanged
        AddHandler dateCheckOut.EditValueChanged, AddressOf CheckOutChanged
    End Sub

    Private Sub CheckOutChanged(sender As Object, e As EventArgs)
        RemoveHandler dateCheckIn.EditValueChanged, AddressOf CheckInChanged
        RemoveHandler dateCheckOut.EditValueChanged, AddressOf CheckOutChanged

        ' Both bounds are inclusive, so check-out may equal the next stay's check-in.
        If dateCheckOut.DateTime >= ckoBefore AndAlso dateCheckOut.DateTime <= ckiBefore Then
            CheckIn = dateCheckIn.DateTime
            CheckOut = dateCheckOut.DateTime
            btnAccept.Enabled = True
        Else
            MessageBox.Show("Data di check out non valida.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dateCheckOut.EditValue = Nothing
            btnAccept.Enabled = False
        End If

        AddHandler dateCheckIn.EditValueChanged, AddressOf CheckInChanged
        AddHandler dateCheckOut.EditValueChanged, AddressOf CheckOutChanged
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Abort tells the caller to ignore CheckIn and CheckOut.
        DialogResult = Windows.Forms.DialogResult.Abort
        Close()
    End Sub

    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
