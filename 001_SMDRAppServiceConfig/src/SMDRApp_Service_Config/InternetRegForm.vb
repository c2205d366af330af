' Dialog collecting a license key: Register stores the text box contents in LicenseKey and ends
' with OK, while Exit ends with Cancel.
Namespace SMDRApp_Service_Config
Public Class InternetRegForm

    Dim _licenseKey As String
    '''<summary>Ottiene il codice di licensa inserito dall'utente.</summary>
    '''<value>Il codice di licensa fornito dall'utente all'interno della stringa.</value>
    Public ReadOnly Property LicenseKey As String
        Get
            Return _licenseKey
        End Get
    End Property

    Private Sub InternetRegForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These button results let a ShowDialog caller tell Register from Exit.
        RegisterButton.DialogResult = Windows.Forms.DialogResult.OK
        ExitButton.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub RegisterButton_Click(sender As Object, e As EventArgs) Handles RegisterButton.Click
        ' The key is copied before Close; LicenseKey stays Nothing unless Register is clicked.
        _licenseKey = LicenseKeyBox.Text
        Close()
    End Sub

    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Close()
    End Sub

End Class
End Namespace
