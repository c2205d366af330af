''' <summary>
''' Edits the single hotel-data record, stored as row 0 of the HotelData table, through a modal
''' dialog. Load points the table adapter at the configured connection, fills the table and turns
''' any stored logo bytes into the picture box image. Save copies the text boxes and the logo into
''' row 0, creating that row first if the table is empty, then writes it back with the adapter. The
''' dialog returns OK only after a successful save and Cancel on abort. Every logo change, whether
''' loaded, picked from a file or removed, passes through the ImageChanged handler, which caps the
''' size at 300x300.
''' </summary>
Public Class HotelDataForm

    Private Sub HotelDataForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The connection string must be set before Fill so that both the load and the later Update
        ' use the configured database.
        Me.HotelDataTableAdapter.Connection.ConnectionString = My.Settings.ConnectionString
        Try
            ' If Fill fails, the error is shown and the dialog closes: with the table left empty, a
            ' save would add a second row.
            Me.HotelDataTableAdapter.Fill(Me.DatabaseDataSet.HotelData)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try

        If DatabaseDataSet.HotelData.Rows.Count > 0 Then

            ' Only row 0 is read; a DBNull or zero-length Logo leaves the picture box empty.
            If Not DatabaseDataSet.HotelData.Rows(0).Item("Logo").Equals(DBNull.Value) Then
                Dim logoByteArray() As Byte = DatabaseDataSet.HotelData.Rows(0).Item("Logo")

                If logoByteArray.Count > 0 Then
                    Dim converter As New ImageConverter()
                    ' Assigning the converted image raises ImageChanged, so an oversized stored
                    ' logo is shrunk on load.
                    logoPicture.Image = converter.ConvertFrom(DatabaseDataSet.HotelData.Rows(0).Item("Logo"))
                End If
            End If

        End If

    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' VB string comparison treats Nothing as an empty string, so a blank name is rejected,
        ' while one made only of spaces passes.
        If Me.txtName.Text = Nothing Then
            MessageBox.Show("Il campo Ragione Sociale non può essere vuoto.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            If DatabaseDataSet.HotelData.Rows.Count = 0 Then
                ' The new row takes the name plus placeholder Nothing values; the assignments
                ' below overwrite every column, so row 0 is the target in both cases.
                DatabaseDataSet.HotelData.AddHotelDataRow(Me.txtName.Text, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If

            Dim converter As New ImageConverter()
            DatabaseDataSet.HotelData.Rows(0).Item("Name") = Me.txtName.Text
            DatabaseDataSet.HotelData.Rows(0).Item("Address") = Me.txtAddress.Text
            DatabaseDataSet.HotelData.Rows(0).Item("ZIPCode") = Me.txtZIPCode.Text
            DatabaseDataSet.HotelData.Rows(0).Item("City") = Me.txtCity.Text
            DatabaseDataSet.HotelData.Rows(0).Item("State") = Me.txtState.Text
            DatabaseDataSet.HotelData.Rows(0).Item("Phone") = Me.txtPhone.Text
            DatabaseDataSet.HotelData.Rows(0).Item("Email") = Me.txtEmail.Text
            ' A cleared picture is stored as DBNull, which Load then skips; otherwise
            ' ImageConverter serializes the image to a byte array.
            DatabaseDataSet.HotelData.Rows(0).Item("Logo") = If(Me.logoPicture.Image Is Nothing, DBNull.Value, converter.ConvertTo(Me.logoPicture.Image, GetType(Byte())))

            ' Validate and EndEdit push any pending control edits into the row before Update reads
            ' its state.
            Me.Validate()

            Me.HotelDataBindingSource.EndEdit()

            ' Update sends an INSERT for a row just added and an UPDATE for an existing row that
            ' was changed.
            Me.HotelDataTableAdapter.Update(DatabaseDataSet.HotelData)

        Catch ex As Exception
            ' A failed save keeps the dialog open, so the caller does not report it as saved.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' This line is reached only when Update did not throw.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnChangeLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeLogo.Click
        SelectPictureDialog = New OpenFileDialog

        SelectPictureDialog.Filter = "Immagini (*.bmp, *.jpg, *.png)|*.bmp;*.jpg;*.png"
        SelectPictureDialog.FilterIndex = 1
        SelectPictureDialog.Title = "Selezionare il file immagine per il logo"

        If SelectPictureDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' A file that cannot be read shows the error and leaves the current logo in place.
                logoPicture.Image = Image.FromFile(SelectPictureDialog.FileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub btnRemoveLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveLogo.Click
        ' With no image, the next save writes DBNull to Logo.
        Me.logoPicture.Image = Nothing
    End Sub

    Private Sub logoPicture_ImageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles logoPicture.ImageChanged
        ' A Nothing image, set by Remove, skips the size check.
        If Me.logoPicture.Image IsNot Nothing Then
            Dim logoImage As Image = Me.logoPicture.Image
            ' Setting Image here raises this handler again, so A.CFM.ResizeImage must return an image no
            ' larger than 300x300 or the handler keeps calling itself.
            If logoImage.Width > 300 Or logoImage.Height > 300 Then
                Me.logoPicture.Image = A.CFM.ResizeImage(logoImage, New Size(300, 300), True)
            End If
        End If
    End Sub

End Class
