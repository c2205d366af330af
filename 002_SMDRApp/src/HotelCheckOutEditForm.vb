''' <summary>
''' A dialog for editing a stay's check-in date and optional check-out date, each kept within
''' optional bounds. The caller passes the current dates and bounds to the constructor, shows the
''' form, and reads the public CheckIn and CheckOut fields afterwards. Each editor's change handler
''' checks the new value against the bounds and the other date. A valid value is copied into the
''' field at once; an invalid one brings up an error message and the editor is reset to the field's
''' value.
''' </summary>
Public Class HotelCheckOutEditForm

    Public CheckIn As DateTime
    ''' <summary>
    ''' Nothing means the stay has no check-out yet, and Load then disables its editor.
    ''' </summary>
    Public CheckOut As DateTime?

    ''' <summary>
    ''' Nothing on either bound means that side is unlimited.
    ''' </summary>
    Private minDate As DateTime?

    Private maxDate As DateTime?

    Public Sub New(ByVal CheckIn As DateTime, Optional ByVal CheckOut As DateTime? = Nothing, Optional ByVal minDate As DateTime? = Nothing, Optional ByVal maxDate As DateTime? = Nothing)
        ' Chiamata necessaria per la finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.CheckIn = CheckIn
        Me.CheckOut = CheckOut
        Me.minDate = minDate
        Me.maxDate = maxDate
    End Sub

    Private Sub HotelCheckOutEditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not CheckOut.HasValue Then
            dateCheckOut.Enabled = False
            dateCheckOut.EditValue = Nothing
        Else
            dateCheckOut.Enabled = True
            dateCheckOut.DateTime = CheckOut
        End If

        dateCheckIn.DateTime = CheckIn
        ' The handlers are attached only after the editors are filled, so loading the initial
        ' values never runs validation.
        AddHandler dateCheckIn.EditValueChanged, AddressOf dateCheckIn_EditValueChanged
        AddHandler dateCheckOut.EditValueChanged, AddressOf dateCheckOut_EditValueChanged
    End Sub

    Private Sub dateCheckIn_EditValueChanged(sender As Object, e As EventArgs)
        ' Both handlers are detached so that resetting an editor below cannot fire validation
        ' again while this one is still running.
        RemoveHandler dateCheckIn.EditValueChanged, AddressOf dateCheckIn_EditValueChanged
        RemoveHandler dateCheckOut.EditValueChanged, AddressOf dateCheckOut_EditValueChanged
        Dim mD As DateTime?
        Dim isValid As Boolean = True
        ' The check-in upper limit is the stored check-out if there is one, otherwise maxDate. For
        ' example, with check-out on the 10th and maxDate on the 20th, check-in may not be later
        ' than the 10th.
        If CheckOut Is Nothing Then
            mD = maxDate
        Else
            mD = CheckOut
        End If

        Dim msg As String

        If Not minDate Is Nothing Then
            If dateCheckIn.DateTime < minDate Then
                isValid = False
            End If
        End If

        If Not mD Is Nothing Then
            If dateCheckIn.DateTime > mD Then
                isValid = False
            End If
        End If

        If Not isValid Then
            ' The wording depends on which limits exist, matching the checks above that were
            ' skipped when a limit was Nothing.
            If minDate Is Nothing Then
                msg = "La data di check in deve essere minore di " & mD.ToString
            ElseIf mD Is Nothing Then
                msg = "La data di check in deve essere maggiore di " & minDate.ToString
            Else
                msg = "La data di check in deve essere compresa tra " & minDate.ToString & " e " & mD.ToString
            End If

            MessageBox.Show("Data di check in non valida." & vbCrLf & msg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dateCheckIn.DateTime = CheckIn
        Else
            CheckIn = dateCheckIn.DateTime
        End If

        AddHandler dateCheckIn.EditValueChanged, AddressOf dateCheckIn_EditValueChanged
        AddHandler dateCheckOut.EditValueChanged, AddressOf dateCheckOut_EditValueChanged
    End Sub

    Private Sub dateCheckOut_EditValueChanged(sender As Object, e As EventArgs)
        RemoveHandler dateCheckIn.EditValueChanged, AddressOf dateCheckIn_EditValueChanged
        RemoveHandler dateCheckOut.EditValueChanged, AddressOf dateCheckOut_EditValueChanged
        Dim isValid As Boolean = True
        ' The comparison uses the last accepted CheckIn, and an equal date passes.
        If dateCheckOut.DateTime < CheckIn Then
            isValid = False
        End If

        If Not maxDate Is Nothing Then
            If dateCheckOut.DateTime > maxDate Then
                isValid = False
            End If
        End If

        Dim msg As String = ""

        If Not isValid Then
            msg = "La data di check out deve essere "

            If Not maxDate Is Nothing Then
                msg &= "compresa tra " & CheckIn.ToString & " e " & maxDate.ToString
            Else
                msg &= "maggiore di " & CheckIn.ToString
            End If

            MessageBox.Show("Data di check out non valida." + vbCrLf + msg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dateCheckOut.DateTime = CheckOut
        Else
            CheckOut = dateCheckOut.DateTime
        End If

        AddHandler dateCheckIn.EditValueChanged, AddressOf dateCheckIn_EditValueChanged
        AddHandler dateCheckOut.EditValueChanged, AddressOf dateCheckOut_EditValueChanged
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' The fields already hold every accepted edit, so after Abort the caller must check
        ' DialogResult instead of relying on the fields being unchanged.
        DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
