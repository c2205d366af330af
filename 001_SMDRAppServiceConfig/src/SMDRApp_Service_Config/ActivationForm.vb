' A modal form that runs a license activation and keeps its outcome for the caller.
' ActivateLicense builds a licensing client from the key, template and product ID given to the
' constructor. It starts the acquisition in the background and then blocks in ShowDialog. The
' client's completion or exception handler records the result and closes the dialog through
' Invoke. Callers read IsActivated and the other properties once ActivateLicense returns.
Imports System.Windows.Forms
Imports SoftActivate.Licensing

Namespace SMDRApp_Service_Config
Public Class ActivationForm
    Sub New(ByVal message As String, ByVal licenseKey As String, ByVal licenseTemplate As String, ByVal ProductID As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Application.EnableVisualStyles()


        Me.MessageLabel.Text = message


        _licenseKey = licenseKey
        _licenseTemplate = licenseTemplate
        _ProductID = ProductID
    End Sub

    Dim _licenseKey As String
    Dim _activationKey As String
    Dim _hardwareId As String
    Dim _exp As DateTime
    Dim _completed As Boolean
    Dim _licenseTemplate As String
    Dim _ProductID As Integer

    WithEvents licensingClient As LicensingClient

    Public Sub ActivateLicense()
        ' Reset first so that calling it again cannot report an earlier success.
        _completed = False
        licensingClient = New LicensingClient("https://licensing.vendor.example/activations/", New LicenseTemplate(_licenseTemplate), _licenseKey, Nothing, _ProductID)
        licensingClient.BeginAcquireLicense()
        ' The dialog stays open until one of the handlers below closes it, so this call returns
        ' only after activation has finished or failed.
        Me.ShowDialog()
    End Sub

#Region " LicensingClient "

    Private Sub licensingClient_OnLicensingComplete() Handles licensingClient.OnLicensingComplete
        _activationKey = licensingClient.ActivationKey

        _hardwareId = licensingClient.HardwareId

        _exp = licensingClient.LicenseExpirationDate

        _completed = True

        ' Invoke runs the close on the form's own thread and waits for it.
        Me.Invoke(New LicensingCompleteEventHandler(AddressOf licensingComplete))
    End Sub

    Private Sub licensingComplete()
        Me.Close()
    End Sub

    Private Sub licensingClient_OnLicensingException(ByVal e As System.Exception) Handles licensingClient.OnLicensingException
        ' A failure leaves IsActivated false.
        _completed = False

        Me.Invoke(New LicensingExceptionEventHandler(AddressOf licensingException), New Object() {e})
    End Sub

    Private Sub licensingException(ByVal e As System.Exception)
        MessageBox.Show("Errore durante l'attivazione del software." + vbCrLf & vbCrLf + "Message: " + e.Message)
        Me.Close()
    End Sub

#End Region

    Public ReadOnly Property ActivationKey() As String
        Get
            Return _activationKey
        End Get
    End Property
    Public ReadOnly Property HardwareId() As String
        Get
            Return _hardwareId
        End Get
    End Property
    Public ReadOnly Property LicenseExpirationDate() As String
        Get
            ' CStr formats the date with the current culture. Without a completed activation, this
            ' returns the default DateTime value.
            Return CStr(_exp)
        End Get
    End Property
    Public ReadOnly Property IsActivated() As Boolean
        Get
            Return _completed
        End Get
    End Property

End Class
End Namespace
