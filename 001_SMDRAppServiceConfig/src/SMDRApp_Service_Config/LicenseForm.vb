Imports System.Xml
Imports System.IO
Imports App.ConnectionCheck

Namespace SMDRApp_Service_Config
''' <summary>
''' Shows the licence state taken from Main at construction and lets a server machine register
''' through the internet or manual forms. The licence is then revalidated, Main is updated and the
''' keys are stored in license.xml.
''' </summary>
Public Class LicenseForm

#Region " Variables "

    ' Variables that store data when activation occurs. Then, they are saved
    ' in the license.xml file and used for validation purposes.
    ' They are provided as parameters to LicenseValidationHandler.
    Dim actual_LicenseKey As String = ""
    Dim actual_ActivationKey As String = ""
    Dim actual_ActivationHardwareId As String = ""

    ' Variables where the displayed license information is stored.
    ' The status is dynamically obtained from LicenseValidationHandler.
    Dim actual_registrationStatus As String = ""
    Dim actual_licenseStatus_form As String = ""

#End Region

#Region " Procedures "

    ''' <summary>
    ''' Initialization for the Form.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Variables that store the license information are set.
        actual_registrationStatus = Main.RegistrationStatus
        actual_LicenseKey = Main.LicenseKey
        actual_ActivationHardwareId = Main.ActivationHardwareId
        actual_licenseStatus_form = Main.LicenseStatus

        ' Info string is set
        RegistrationStatusLabel.Text = actual_registrationStatus
        LicenseKeyLabel.Text = actual_LicenseKey
        LicenseStatusLabel.Text = actual_licenseStatus_form

        ' Adjust form depending on status of license
        ModuleManagerButton.Enabled = False
        ' The module manager needs a valid licence that is not a trial.
        If Main.isLicenseValid = True And Main.isLicenseTrial = False Then
            ' Code is registered
            ' Can use the module manager
            InternetRegButton.Enabled = False
            ManualRegButton.Enabled = False
            ModuleManagerButton.Enabled = True
        Else
            ' Code is NOT registered or trial
            ' Cannot use the module manager
            InternetRegButton.Enabled = True
            ManualRegButton.Enabled = True
            ModuleManagerButton.Enabled = False
        End If

    End Sub

#End Region

#Region " Window Procedures "

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        ' Chiusura della finestra
        Me.Close()

    End Sub

    Private Sub InternetRegButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InternetRegButton.Click

        ' Registrazione via sito internet
        Dim form As InternetRegForm = New InternetRegForm

        ' Verifica se il processo è eseguito sul server o meno
        If ServerSettings.Prefix <> Environment.MachineName Then
            ' Activation is allowed only when the configured server name equals this computer's
            ' name.
            MessageBox.Show("Per poter attivare il prodotto, il processo deve essere eseguito direttamente dal computer server.", "", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Selezione della finestra di registrazione via internet
        If form.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim newLicenseKey As String

            ' Get the new license created
            newLicenseKey = form.LicenseKey

            ' Activation of the new license
            Dim activationForm As New ActivationForm("Attivazione in corso...", newLicenseKey, Main.mainLicenseTemplate, 1)

            ' Activates license
            activationForm.ActivateLicense()

            ' If activation fails, nothing changes and the registration buttons stay enabled.
            If activationForm.IsActivated Then
                ' These values are provisional. originalStatus replaces them with the ones read
                ' back from the handler before they are saved.
                actual_LicenseKey = newLicenseKey
                actual_ActivationKey = activationForm.ActivationKey
                actual_ActivationHardwareId = activationForm.HardwareId

                ' Disable buttons while the validation runs
                setLicenseValidation()

                ' Make a new license validation to fully enable codes
                licenseHandler = New LicenseValidationHandler(actual_LicenseKey, actual_ActivationKey, actual_ActivationHardwareId, Main.mainLicenseTemplate, Main.trialCodes, Nothing, True)
                ' The WithEvents field is assigned before BeginValidation, so ValidationCompleted
                ' is already bound to originalStatus when validation starts. BeginValidation
                ' returns at once, and the result arrives only through that event.
                licenseHandler.BeginValidation()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Assigning a new handler here unhooks the events of the previous one, so only the latest
    ''' validation can update the form.
    ''' </summary>
    Private WithEvents licenseHandler As LicenseValidationHandler

    ''' <summary>
    ''' Raised when the validation started by either registration button finishes. Controls are
    ''' changed only through Invoke, which runs the delegate on the thread that owns the control, so
    ''' this handler does not depend on which thread raises the event.
    ''' </summary>
    Private Sub originalStatus() Handles licenseHandler.ValidationCompleted
        ' New instance of handler is obtained, so, variables are read from it.
        ' LicenseHandler field will store the handler with associated these variables.
        actual_LicenseKey = licenseHandler.LicenseKey
        actual_ActivationKey = licenseHandler.ActivationKey
        actual_ActivationHardwareId = licenseHandler.ActivationHardwareId

        ' Form is updated
        Try
            RegistrationStatusLabel.Invoke(New LabelTextSetter(AddressOf delSetLabel), New Object() {RegistrationStatusLabel, licenseHandler.RegistrationStatus})
            LicenseKeyLabel.Invoke(New LabelTextSetter(AddressOf delSetLabel), New Object() {LicenseKeyLabel, actual_LicenseKey})
            LicenseStatusLabel.Invoke(New LabelTextSetter(AddressOf delSetLabel), New Object() {LicenseStatusLabel, licenseHandler.LicenseStatus})
        Catch ex As Exception

        End Try

        ' If license is validated, the program is authorized and set up.
        If licenseHandler.IsLicenseValid AndAlso Not licenseHandler.ClockManipulation Then
            ' Main's licence values and license.xml are updated only for a valid licence with no
            ' clock manipulation. Otherwise Main keeps its previous values and the file is left as
            ' it was.
            Try


                ' --- LICENSE IS OK HERE ---


                ' Write data
                Me.Invoke(New LicenseInfoUpdater(AddressOf delReadValues), New Object() {licenseHandler.LicenseKey, licenseHandler.ActivationKey, licenseHandler.ActivationHardwareId, licenseHandler.RegistrationStatus, licenseHandler.IsLicenseValid, licenseHandler.IsLicenseTrial, licenseHandler.LicenseStatus, licenseHandler.LicenseExpirationDate})

            Catch ex As Exception
                ' End stops the whole application at once, so saveStatus is never reached after
                ' this failure.
                MessageBox.Show("Errore nell'applicazione delle informazioni sulla licenza. Riavviare l'applicazione.")
                End
            End Try

            ' Saving status
            saveStatus()
        End If

        ' Enable/disable Internet and manual registration buttons.
        Try
            ' Trial licences are treated like invalid ones: registration stays open and the module
            ' manager stays disabled.
            If licenseHandler.IsLicenseValid = False Or (licenseHandler.IsLicenseValid = True And licenseHandler.IsLicenseTrial = True) Then

                ' LICENSE INVALID OR VALID BUT TRIAL

                ' Enable the registration buttons
                Me.Invoke(New ButtonEnabler(AddressOf delSet_ControlProperty), New Object() {Me.InternetRegButton})
                ' If an Invoke throws here, the Catch returns and the buttons that have not been
                ' enabled yet stay disabled.
                Me.Invoke(New ButtonEnabler(AddressOf delSet_ControlProperty), New Object() {Me.ManualRegButton})
            Else

                ' LICENSE VALID AND NOT TRIAL

                Me.Invoke(New ModuleManagerEnabler(AddressOf delSet_controlPropertySimple))
            End If

            ' Everything can be closed.
            Me.Invoke(New ButtonEnabler(AddressOf delSet_ControlProperty), New Object() {Me.ExitButton})

        Catch ex As Exception
            ' Errors can occur when the form is being closed. In this case, the procedure is exited.
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Manual registration procedure.
    ''' </summary>
    Private Sub ManualRegButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualRegButton.Click

        ' Verifica se il processo è eseguito sul server o meno
        If ServerSettings.Prefix <> Environment.MachineName Then
            MessageBox.Show("Per poter attivare il prodotto, il processo deve essere eseguito direttamente dal computer server.", "", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Registrazione manuale
        Dim form As ManualRegForm = New ManualRegForm

        If form.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Il codice di licenza deve essere salvato nelle impostazioni.
            actual_LicenseKey = form.LicenseKey
            ' Save the actually entered key
            actual_ActivationKey = form.ActivationKey
            actual_ActivationHardwareId = form.ActivationHardwareId

            ' Disable buttons while the validation runs
            setLicenseValidation()

            ' Make a new license validation to fully enable codes
            licenseHandler = New LicenseValidationHandler(actual_LicenseKey, actual_ActivationKey, actual_ActivationHardwareId, Main.mainLicenseTemplate, Main.trialCodes, Nothing, True)
            licenseHandler.BeginValidation()

        End If
    End Sub

    ' Disables buttons to avoid erroneous behaviours
    Private Sub setLicenseValidation()
        RegistrationStatusLabel.Text = "Attendere..."
        LicenseKeyLabel.Text = ""
        LicenseStatusLabel.Text = ""
        InternetRegButton.Enabled = False
        ManualRegButton.Enabled = False
        ' The form has no control box, so with Exit disabled it cannot be closed until
        ' originalStatus enables Exit again.
        ExitButton.Enabled = False
    End Sub

#End Region

#Region " Module Manager "

    Private Sub ModuleManagerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModuleManagerButton.Click
        Dim modManager As ModuleManagerForm = New ModuleManagerForm
        modManager.ShowDialog()
        ' Restart required?
        If modManager.Changed Then
            ' The service is restarted only when the module manager reports a change.
            Main.restartService()
        End If
        modManager = Nothing
    End Sub

#End Region

#Region " Delegate Procedures "

    ' Saves new information.
    Private Delegate Sub LicenseInfoUpdater(ByVal LicenseKey As String, ByVal ActivationKey As String, ByVal ActivationHardwareId As String, ByVal RegistrationStatus As String, ByVal IsLicenseValid As Boolean, ByVal isLicenseTrial As Boolean, ByVal LicenseStatus As String, ByVal LicenseExpirationDate As String)

    ' Sets a label's text and changes it.
    Private Delegate Sub LabelTextSetter(ByVal label As Label, ByVal text As String)

    ' Enables the button
    Private Delegate Sub ButtonEnabler(ByRef button As Button)

    ' Enables the module manager button
    Private Delegate Sub ModuleManagerEnabler()

#End Region

#Region " Delegate Call "

    ''' <summary>
    ''' Runs on the form's thread through Me.Invoke and copies the validated values into Main's
    ''' shared state.
    ''' </summary>
    Private Sub delReadValues(ByVal LicenseKey As String, ByVal ActivationKey As String, ByVal ActivationHardwareId As String, ByVal RegistrationStatus As String, ByVal IsLicenseValid As Boolean, ByVal isLicenseTrial As Boolean, ByVal LicenseStatus As String, ByVal LicenseExpirationDate As String)
        ' License information are saved
        Main.LicenseKey = LicenseKey
        Main.ActivationKey = ActivationKey
        Main.ActivationHardwareId = ActivationHardwareId
        Main.RegistrationStatus = RegistrationStatus
        Main.isLicenseValid = IsLicenseValid
        Main.isLicenseTrial = isLicenseTrial
        Main.LicenseStatus = LicenseStatus
        Main.licenseExpirationDate = LicenseExpirationDate
    End Sub

    Private Sub delSet_controlPropertySimple()
        ModuleManagerButton.Enabled = True
    End Sub

    Private Sub delSet_ControlProperty(ByRef button As Button)
        button.Enabled = True
    End Sub

    Private Sub delSetLabel(ByVal label As Label, ByVal text As String)
        label.Text = text
    End Sub

#End Region

#Region " Save License "

    ' Saves the License Key, the Activation Key and the Hardware Id in the license.xml file
    Private Sub saveStatus()
        Try
            Dim xmlFile As XmlDocument = New XmlDocument

            ' Resulting file: a Settings root holding LicenseKey, ActivationKey and
            ' ActivationHardwareId, in that order. An empty value is written as an empty element.
            xmlFile.AppendChild(xmlFile.CreateElement("Settings", Nothing))

            Dim obj As XmlNode

            obj = xmlFile.CreateNode(XmlNodeType.Element, "LicenseKey", Nothing)
            obj.InnerText = actual_LicenseKey
            ' The path resolves to the root element appended above.
            xmlFile.DocumentElement.SelectSingleNode("/Settings").AppendChild(obj)

            obj = xmlFile.CreateNode(XmlNodeType.Element, "ActivationKey", Nothing)
            obj.InnerText = actual_ActivationKey
            xmlFile.DocumentElement.SelectSingleNode("/Settings").AppendChild(obj)

            obj = xmlFile.CreateNode(XmlNodeType.Element, "ActivationHardwareId", Nothing)
            obj.InnerText = actual_ActivationHardwareId
            xmlFile.DocumentElement.SelectSingleNode("/Settings").AppendChild(obj)

            Dim executablePath As String = Application.StartupPath
            ' An existing license.xml in the startup folder is overwritten. A failed write only
            ' shows a message, and Main keeps the new values.
            xmlFile.Save(executablePath + "\license.xml")
        Catch ex As Exception
            MessageBox.Show("Errore durante il salvataggio dei dati della licenza.")
        End Try
    End Sub

#End Region

End Class
End Namespace
