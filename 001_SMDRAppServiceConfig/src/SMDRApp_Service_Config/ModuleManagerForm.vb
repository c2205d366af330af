' Manages add-on modules for the service configuration. It lists the Hotel module in a grid when
' it is licensed and enabled, and activates it either online or from keys typed in by hand. Both
' activation buttons first require running on the server machine. Each then builds a
' LicenseValidationHandler, and its ValidationCompleted event does the rest. On a valid, non-trial
' result with product code 100, the keys are written to license.xml, the Hotel flag in Main is
' switched on and the grid is rebuilt through Invoke, while a shared change flag lets the closing
' handler warn that the running service will restart.
Imports App.ConnectionCheck

Namespace SMDRApp_Service_Config
Public Class ModuleManagerForm
    ''' <summary>
    ''' WithEvents lets ValidationCompleted reach the handler below; each activation assigns a new
    ''' instance, which detaches the previous one, so only the latest validation is read.
    ''' </summary>
    Private WithEvents _LicenseValidationHandler As LicenseValidationHandler
    ''' <summary>
    ''' Shared, so once an activation succeeds the flag stays True for every later instance of this
    ''' form in the process; nothing here resets it.
    ''' </summary>
    Private Shared _Changed As Boolean = False

    ''' <summary>
    ''' Signature used with Me.Invoke so the grid is replaced on the thread that owns the form.
    ''' </summary>
    Private Delegate Sub UpdateGridDelegate(ByVal dt As DataTable)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' Hides the row indicator and all focus highlighting so the grid reads as a plain list.
        With Me.GridView1
            .OptionsView.ShowIndicator = False
            .FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None    'disable selection highlight
            .OptionsSelection.EnableAppearanceFocusedCell = False
            .OptionsSelection.EnableAppearanceFocusedRow = False
            .OptionsSelection.EnableAppearanceHideSelection = False
        End With

    End Sub

    ''' <summary>
    ''' Returns the shared flag boxed as Object, True after any successful activation in this
    ''' process.
    ''' </summary>
    Public ReadOnly Property Changed() As Object
        Get
            Return _Changed
        End Get
    End Property

    Private Sub ModuleManagerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only informs the user; nothing here restarts the service.
        If _Changed Then
            If Main.isServiceRunning() Then
                MessageBox.Show("Il servizio verrà ora riavviato...", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub ModuleManagerForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowActiveModules()
    End Sub

    Private Sub ShowActiveModules()
        Dim dt As DataTable

        dt = Nothing

        ' Nothing is shown unless a Hotel key exists and the module is enabled, leaving the grid
        ' empty.
        If Main.ModHotelLicenseKey IsNot Nothing Then
            If Main.ModHotelEnabled Then
                Dim dr As DataRow
                ' Reuses the bound table when there is one, so the row is appended; the cast fails
                ' if the source is not a DataTable.
                If Me.GridControl1.DataSource Is Nothing Then
                    dt = New DataTable

                    dt.Columns.Add("Codice")
                    dt.Columns.Add("Descrizione")

                Else
                    dt = DirectCast(Me.GridControl1.DataSource, DataTable)
                End If

                dr = dt.NewRow()
                dr("Codice") = Main.ModHotelLicenseKey
                dr("Descrizione") = "SMDRApp - Modulo Hotel"
                dt.Rows.Add(dr)

                Me.GridControl1.DataSource = dt
                Me.GridControl1.RefreshDataSource()

            End If

        End If


    End Sub


    Private Sub InternetModuleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InternetModuleButton.Click

        ' Activation stops here unless the configured server prefix equals this computer's name,
        ' e.g. prefix SRV01 on machine SRV01 proceeds.
        If ServerSettings.Prefix <> Environment.MachineName Then
            MessageBox.Show("Per poter attivare il prodotto, il processo deve essere eseguito direttamente dal computer server.", "", MessageBoxButtons.OK)
            Return
        End If

        Dim frm As InternetRegForm
        frm = New InternetRegForm
        If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim actForm As ActivationForm
            Dim LicenseKey As String = frm.LicenseKey

            ' The final 100 is the same code the completion handler expects as product id.
            actForm = New ActivationForm("Attivazione in corso...", LicenseKey, Main.modHotelLicenseTemplate, 100)
            actForm.ActivateLicense()


            ' Validation starts only after a successful online activation and asks for the
            ' ProductId field.
            If actForm.IsActivated Then
                _LicenseValidationHandler = New LicenseValidationHandler(LicenseKey, actForm.ActivationKey, Main.ActivationHardwareId, Main.modHotelLicenseTemplate, Nothing, New String() {"ProductId"}, False)
                _LicenseValidationHandler.BeginValidation()
            End If
        End If

    End Sub

    Private Sub _LicenseValidationHandler_ValidationCompleted() Handles _LicenseValidationHandler.ValidationCompleted

        ' Trial licenses are rejected like invalid ones, with the same message.
        If _LicenseValidationHandler.IsLicenseValid = True And _LicenseValidationHandler.IsLicenseTrial = False Then
            Dim LicenseProductId As Integer

            ' Takes the first query result, the single field named when the handler was built,
            ' converted to Integer on assignment.
            LicenseProductId = _LicenseValidationHandler.QueryResults.Item(0).Value
            ' Any other code leaves everything unchanged and shows no message.
            If LicenseProductId = 100 Then 'Hotel
                ' Saving comes first, so if the file cannot be written the in-memory flag and the
                ' grid stay untouched.
                If Not (SaveActivationData(_LicenseValidationHandler.LicenseKey, _LicenseValidationHandler.ActivationKey)) Then
                    MessageBox.Show("Errore durante il salvataggio dei dati sulla licenza.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If

                _Changed = True

                Main.ModHotelEnabled = True ' Attivazione modulo Hotel in RAM !!!!

                ' A fresh table replaces whatever the grid showed, so after activation it lists
                ' only this Hotel row.
                Dim dt As New DataTable
                dt.Columns.Add("Codice")
                dt.Columns.Add("Descrizione")

                Dim dr As DataRow
                dr = dt.NewRow()
                dr("Codice") = _LicenseValidationHandler.LicenseKey
                dr("Descrizione") = "SMDRApp - Modulo Hotel"
                dt.Rows.Add(dr)

                ' The event may arrive off the UI thread, so the grid update is marshalled through
                ' Invoke, which blocks until it has run.
                Me.Invoke(New UpdateGridDelegate(AddressOf UpdateDataSource), New Object() {dt})


            End If ' LicenseProductId = 100
        Else
            MessageBox.Show("Codice licenza non valido.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub UpdateDataSource(ByVal dt As DataTable)
        'NB: In questa Sub è necessario fare un Invoke perchè
        'il codice potrebbe essere chiamato su una istanza differente
        'di thread. Lo so lo so.... mswin è un disastro....
        Me.GridControl1.DataSource = dt
        Me.GridControl1.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Rebuilds license.xml from scratch: the main product's LicenseKey, ActivationKey and hardware
    ''' id from Main, then the given Hotel keys under Modules/Mod_Hotel. Content previously in the
    ''' file is not kept.
    ''' </summary>
    Private Function SaveActivationData(ByVal LicenseKey As String, ByVal ActivationKey As String) As Boolean
        Try

            Dim doc As New System.Xml.XmlDocument

            doc.AppendChild(doc.CreateElement("Settings", Nothing))

            Dim newNode As System.Xml.XmlNode

            newNode = doc.CreateNode(Xml.XmlNodeType.Element, "LicenseKey", Nothing)
            newNode.InnerText = Main.LicenseKey
            doc.DocumentElement.SelectSingleNode("/Settings").AppendChild(newNode)

            newNode = doc.CreateNode(Xml.XmlNodeType.Element, "ActivationKey", Nothing)
            newNode.InnerText = Main.ActivationKey
            doc.DocumentElement.SelectSingleNode("/Settings").AppendChild(newNode)

            newNode = doc.CreateNode(Xml.XmlNodeType.Element, "ActivationHardwareId", Nothing)
            newNode.InnerText = Main.ActivationHardwareId
            doc.DocumentElement.SelectSingleNode("/Settings").AppendChild(newNode)

            doc.DocumentElement.SelectSingleNode("/Settings").AppendChild(doc.CreateNode(Xml.XmlNodeType.Element, "Modules", Nothing))
            doc.DocumentElement.SelectSingleNode("/Settings/Modules").AppendChild(doc.CreateNode(Xml.XmlNodeType.Element, "Mod_Hotel", Nothing))

            newNode = doc.CreateNode(Xml.XmlNodeType.Element, "LicenseKey", Nothing)
            newNode.InnerText = LicenseKey
            doc.DocumentElement.SelectSingleNode("/Settings/Modules/Mod_Hotel").AppendChild(newNode)

            newNode = doc.CreateNode(Xml.XmlNodeType.Element, "ActivationKey", Nothing)
            newNode.InnerText = ActivationKey
            doc.DocumentElement.SelectSingleNode("/Settings/Modules/Mod_Hotel").AppendChild(newNode)

            Dim basePath As String
            basePath = Application.StartupPath
            ' Saves beside the executable, overwriting any existing file; failures such as a
            ' read-only folder reach the Catch and return False.
            doc.Save(basePath & "\license.xml")

            Return True


        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub ManualModuleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualModuleButton.Click
        If ServerSettings.Prefix <> Environment.MachineName Then
            MessageBox.Show("Per poter attivare il prodotto, il processo deve essere eseguito direttamente dal computer server.", "", MessageBoxButtons.OK)
            Return
        End If


        Dim frm As New ManualRegForm
        If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The manual path skips online activation and validates the typed keys directly,
            ' asking for FeaturesMask, which the completion handler then reads as the product
            ' code.
            Me._LicenseValidationHandler = New LicenseValidationHandler(frm.LicenseKey, frm.ActivationKey, Main.ActivationHardwareId, Main.modHotelLicenseTemplate, Nothing, New String() {"FeaturesMask"}, False)
            _LicenseValidationHandler.BeginValidation()
        End If

    End Sub

End Class
End Namespace
