Imports SoftActivate.Licensing
Namespace SMDRAppSvc
''' <summary>Operativity Status of the License</summary>
Public Class LicenseValidationHandler
    ''' <summary> License Key to validate</summary>
    Private strLicenseKey As String = ""
    ''' <summary> Activation Key</summary>
    Private strActivationKey As String = ""
    ''' <summary> Hardware ID threatened by uniqueID manager</summary>
    Private strActivationHWID As String = ""

    ''' <summary> Is License Valid?</summary>
    Private IsValid As Boolean = False
    ''' <summary> License's Expiration Date (provided that license is valid)</summary>
    Private ExpirDate As Date = Nothing
    ''' <summary> Is License Trial?</summary>
    Private IsTrial As Boolean = False
    ''' <summary> License's Status. Possible values are:<br />
    ''' - Scaduta il gg/mm/aaaa<br />
    ''' - Codice di attivazione non valido<br />
    ''' - Hardware ID non valido<br />
    ''' - Motivo sconosciuto</summary>
    Private StrStatus As String = ""
    ''' <summary> Registration Status. Possible values are:<br />
    ''' - Registrato<br />
    ''' - Non registrato<br />
    ''' - Periodo di prova<br />
    ''' - Licenza non valida</summary>
    Private RegStatus As String = "Non registrato"
    ''' <summary>Is Clock manipulation detected?</summary>
    Private ManipulateClock As Boolean = False

    ''' <summary>
    ''' Key Template
    ''' </summary>
    Private _KeyTemplate As String = Nothing

    ''' <summary>
    ''' List of Fields
    ''' </summary>
    Private _KeyData As String() = Nothing

    ''' <summary>
    ''' Wheather it's better to check clock manipulations or not
    ''' </summary>
    Private _CheckClockManipulation As Boolean = True

    ''' <summary>
    ''' Array containing trial Keys
    ''' </summary>
    Private _TrialKeys As String() = Nothing

    ''' <summary>
    ''' Validation Thread
    ''' </summary>
    Private vThread As Threading.Thread


    ''' <summary>Raised when license validation is completed</summary>
    Public Event ValidationCompleted()

    ''' <summary>License key to validate</summary>
    Public ReadOnly Property LicenseKey As String
        Get
            Return strLicenseKey
        End Get
    End Property

    ''' <summary>Activation key associated with License Key</summary>
    Public ReadOnly Property ActivationKey As String
        Get
            Return strActivationKey
        End Get
    End Property

    ''' <summary>Hardware ID of the License</summary>
    Public ReadOnly Property ActivationHardwareId As String
        Get
            Return strActivationHWID
        End Get
    End Property

    ''' <summary>Is License Valid?</summary>
    Public ReadOnly Property IsLicenseValid As Boolean
        Get
            Return IsValid
        End Get
    End Property

    ''' <summary>Expiration date of the License</summary>
    Public ReadOnly Property LicenseExpirationDate As String
        Get
            ' Before validation, or when the licence is invalid, this returns the default Date
            ' value converted to text in the current culture.
            Return ExpirDate
        End Get
    End Property

    ''' <summary>Is the License Trial?</summary>
    Public ReadOnly Property IsLicenseTrial As Boolean
        Get
            Return IsTrial
        End Get
    End Property

    ''' <summary>Status of the license</summary>
    Public ReadOnly Property LicenseStatus As String
        Get
            Return StrStatus
        End Get
    End Property

    ''' <summary>Registration Status</summary>
    Public ReadOnly Property RegistrationStatus As String
        Get
            Return RegStatus
        End Get
    End Property

    ''' <summary>Wheather is detected a clock manipulation or not</summary>
    Public ReadOnly Property ClockManipulation As Boolean
        Get
            Return ManipulateClock
        End Get
    End Property

    ''' <summary>Data associated with License</summary>
    Public ReadOnly Property QueryResults As List(Of KeyValuePair(Of String, Integer))

    ''' <summary>
    ''' Specifies whether License Validation should be done or not
    ''' </summary>
    ''' <param name="LicenseKey">License Key</param>
    ''' <param name="ActivationKey">Activation Key</param>
    ''' <param name="ActivationHardwareId">Hardware ID to specify on ActivationKey</param>
    ''' <param name="keyTemplate">Key Template</param>
    ''' <param name="trials">Array of trial Keys</param>
    ''' <param name="fields">Licensed parameters</param>
    ''' <param name="CheckClockManipulation">Wheather it's better to check clock manipulations or not</param>
    Public Sub New(LicenseKey As String, ActivationKey As String, ActivationHardwareId As String, keyTemplate As String, trials As String(), Optional fields As String() = Nothing, Optional CheckClockManipulation As Boolean = True)
        ' Inputs are only stored here. Nothing is checked until BeginValidation runs the worker
        ' thread.
        strLicenseKey = LicenseKey
        strActivationKey = ActivationKey
        strActivationHWID = ActivationHardwareId
        _KeyTemplate = keyTemplate
        _KeyData = fields
        _CheckClockManipulation = CheckClockManipulation
        _TrialKeys = trials
        SyncLock Me
            ' The thread is created once per instance and cleared when validation ends, so
            ' BeginValidation may be called at most once on each instance.
            vThread = New Threading.Thread(AddressOf ValidateLic)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Start License Validation
    ''' </summary>
    Public Sub BeginValidation()
        ' Validation runs on its own thread. Read the result properties only after
        ' ValidationCompleted has been raised.
        vThread.Start()
    End Sub

    ''' <summary>
    ''' Validate licensing keys
    ''' </summary>
    Private Sub ValidateLic()
        ' VB compares a string with Nothing as an empty string, so an empty or missing key skips
        ' all checks. The defaults then stay in place: IsValid False and RegStatus "Non
        ' registrato". The event is still raised.
        If Not (strLicenseKey = Nothing Or strActivationKey = Nothing Or strActivationHWID = Nothing) Then
            ' Create an instance of the validator class
            Dim objClient As LicensingClient = New LicensingClient(New LicenseTemplate(_KeyTemplate), strLicenseKey, Nothing, strActivationHWID, strActivationKey)

            ' Check the license key
            If objClient.IsLicenseValid Then
                ' License is valid.
                IsValid = True
                ExpirDate = objClient.LicenseExpirationDate

                ' Trial status comes only from an exact, case-sensitive match against the supplied
                ' trial key list, not from the licence itself.
                If _TrialKeys IsNot Nothing AndAlso _TrialKeys.Contains(strLicenseKey) Then
                    ' TimeSpan.Days truncates, so one is added. With 10.5 days left, Days is 10
                    ' and the text reads "Periodo di prova (11 giorni)".
                    RegStatus = "Periodo di prova (" & 1 + (ExpirDate - DateTime.UtcNow).Days & " giorni)"
                    IsTrial = True
                Else
                    RegStatus = "Registrato"
                    IsTrial = False
                End If
            Else
                ' License is not valid
                RegStatus = "Licenza non valida"

                ' Process results that are returned by the LicensingClient.LicenseStatus property
                Select Case objClient.LicenseStatus
                    Case LICENSE_STATUS.LK_INVARG_EXPIRED
                        ' The day and month are padded to two digits, so day 5 and month 3 become
                        ' "05/03/" followed by the year.
                        StrStatus = "Scaduta il " & String.Format("{0:D2}", objClient.LicenseExpirationDate.Day) & "/" & String.Format("{0:D2}", objClient.LicenseExpirationDate.Month) & "/" & objClient.LicenseExpirationDate.Year
                    Case LICENSE_STATUS.LK_INVARG_ACTIVATION_KEY
                        StrStatus = "Codice di attivazione non valido"
                    Case LICENSE_STATUS.LK_INVARG_HWID
                        StrStatus = "Hardware ID non valido"
                    Case Else
                        StrStatus = "Motivo sconosciuto"
                End Select
            End If

            'Is there any Clock Manipulation?
            If _CheckClockManipulation Then
                ' The clock check needs a valid licence that has an expiry set. A licence without
                ' expiry is never checked.
                If IsValid And ExpirDate <> Nothing Then
                    If KeyHelper.DetectClockManipulation(ExpirDate) Then
                        'Clock manipulation detected!
                        ManipulateClock = True
                    End If
                End If
            End If

            ' Check for licensed fields
            If _KeyData IsNot Nothing Then
                ' Instantiate KeyValidator
                Dim objValidator As KeyValidator = New KeyValidator(New LicenseTemplate(_KeyTemplate), strLicenseKey)
                ' QueryResults stays Nothing when no fields were given. Otherwise it holds one
                ' entry per field, in the order given.
                _QueryResults = New List(Of KeyValuePair(Of String, Integer))
                'QueryIntKeyData for each field in data list
                For Each field As String In _KeyData
                    _QueryResults.Add(New KeyValuePair(Of String, Integer)(field, objValidator.QueryIntKeyData(field)))
                Next
            End If
        End If


        ' This is raised on the worker thread on every path, including skipped validation, so
        ' handlers run off the caller's thread.
        RaiseEvent ValidationCompleted()
        SyncLock Me
            ' Once cleared, the thread cannot be restarted.
            vThread = Nothing
        End SyncLock
    End Sub

End Class
End Namespace
