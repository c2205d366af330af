' Sostituto dell'SDK di licenza SoftActivate (SoftActivate.Licensing) e del suo server di attivazione.
' Fa le veci di un server di licenze che rifiuta ogni chiave e ogni attivazione: nessuna chiave,
' né di prova né con data, risulta valida. Lo stato di rifiuto dipende dagli input ricevuti.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports System.Xml

Namespace SoftActivate.Licensing

''' <summary>Motivo del rifiuto di una licenza. Nessun valore indica una licenza valida.</summary>
Public Enum LICENSE_STATUS
    ''' <summary>Hardware ID mancante o diverso da quello di questa macchina.</summary>
    LK_INVARG_HWID
    ''' <summary>Codice di attivazione mancante o non rilasciato: questo server non ne rilascia.</summary>
    LK_INVARG_ACTIVATION_KEY
    ''' <summary>Licenza scaduta. Il server non registra date, quindi non lo restituisce mai.</summary>
    LK_INVARG_EXPIRED
End Enum

Public Delegate Sub LicensingCompleteEventHandler()
Public Delegate Sub LicensingExceptionEventHandler(ex As Exception)

''' <summary>Errore di licenza: attivazione rifiutata.</summary>
Friend Class LicensingException
    Inherits Exception
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>Modello di licenza: legge dall'XML la forma del codice e il codice di prova.</summary>
Public Class LicenseTemplate
    Friend ReadOnly Parsed As Boolean
    Friend ReadOnly Groups As Integer
    Friend ReadOnly CharsPerGroup As Integer
    Friend ReadOnly Separator As String = ""
    Friend ReadOnly Header As String = ""
    Friend ReadOnly Footer As String = ""
    Friend ReadOnly TrialKey As String

    Public Sub New(xml As String)
        Try
            Dim doc As New XmlDocument()
            doc.LoadXml(xml)
            Dim k As XmlElement = CType(doc.SelectSingleNode("/LicenseTemplate/LicenseKey"), XmlElement)
            If k Is Nothing Then Return
            Groups = CInt(k.GetAttribute("characterGroups"))
            CharsPerGroup = CInt(k.GetAttribute("charactersPerGroup"))
            Separator = k.GetAttribute("groupSeparator")
            Header = k.GetAttribute("header")
            Footer = k.GetAttribute("footer")
            Dim t As XmlNode = doc.SelectSingleNode("/LicenseTemplate/Properties/Trial/TrialLicenseKey")
            If t IsNot Nothing Then TrialKey = t.InnerText
            Parsed = Groups > 0 AndAlso CharsPerGroup > 0
        Catch ex As Exception
            Parsed = False
        End Try
    End Sub

    ''' <summary>Vero se il codice ha la forma del modello (gruppi, lunghezze, separatore). Non dice nulla sulla sua validità.</summary>
    Friend Function HasKeyLayout(key As String) As Boolean
        If String.IsNullOrEmpty(key) Then Return False
        If key = TrialKey Then Return True
        If Not (key.StartsWith(Header) AndAlso key.EndsWith(Footer)) OrElse key.Length < Header.Length + Footer.Length Then Return False
        Dim body As String = key.Substring(Header.Length, key.Length - Header.Length - Footer.Length)
        If Separator = "" Then Return body.Length = Groups * CharsPerGroup AndAlso body.All(AddressOf Char.IsLetterOrDigit)
        Dim parts As String() = body.Split(New String() {Separator}, StringSplitOptions.None)
        Return parts.Length = Groups AndAlso parts.All(Function(p) p.Length = CharsPerGroup AndAlso p.All(AddressOf Char.IsLetterOrDigit))
    End Function
End Class

''' <summary>Client del server di licenze: verifica locale (chiave + codice di attivazione) o attivazione via server.</summary>
Public Class LicensingClient
    Private ReadOnly _template As LicenseTemplate
    Private ReadOnly _key As String
    Private ReadOnly _hwid As String
    Private ReadOnly _url As String
    Private ReadOnly _productId As Integer

    Public Event OnLicensingComplete As LicensingCompleteEventHandler
    Public Event OnLicensingException As LicensingExceptionEventHandler

    ''' <summary>Verifica di una chiave già attivata su questa macchina.</summary>
    Public Sub New(template As LicenseTemplate, licenseKey As String, validationData As Object, hardwareId As String, activationKey As String)
        _template = template
        _key = licenseKey
        _hwid = hardwareId
    End Sub

    ''' <summary>Attivazione di una chiave tramite il server all'indirizzo indicato.</summary>
    Public Sub New(url As String, template As LicenseTemplate, licenseKey As String, validationData As Object, productId As Integer)
        _url = url
        _template = template
        _key = licenseKey
        _hwid = KeyHelper.MachineHardwareId()
        _productId = productId
    End Sub

    ''' <summary>Sempre False: il server rifiuta ogni licenza.</summary>
    Public ReadOnly Property IsLicenseValid As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>Il motivo del rifiuto, secondo gli input: l'Hardware ID se non è quello di questa macchina, altrimenti il codice di attivazione.</summary>
    Public ReadOnly Property LicenseStatus As LICENSE_STATUS
        Get
            If String.IsNullOrEmpty(_hwid) OrElse _hwid <> KeyHelper.MachineHardwareId() Then Return LICENSE_STATUS.LK_INVARG_HWID
            Return LICENSE_STATUS.LK_INVARG_ACTIVATION_KEY
        End Get
    End Property

    ''' <summary>Nessuna data: una licenza rifiutata non ne porta.</summary>
    Public ReadOnly Property LicenseExpirationDate As Date
        Get
            Return Date.MinValue
        End Get
    End Property

    ''' <summary>Codice di attivazione ricevuto: Nothing, il server non ne rilascia.</summary>
    Public ReadOnly Property ActivationKey As String
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>Hardware ID usato per l'attivazione (quello di questa macchina per l'attivazione via server).</summary>
    Public ReadOnly Property HardwareId As String
        Get
            Return _hwid
        End Get
    End Property

    ''' <summary>Chiede l'attivazione al server. La risposta, un rifiuto, arriva in modo asincrono come
    ''' OnLicensingException, sul contesto di sincronizzazione del chiamante se ne ha uno.</summary>
    Public Sub BeginAcquireLicense()
        Dim ex As New LicensingException(RefusalMessage())
        Dim raise As SendOrPostCallback = Sub(o) RaiseEvent OnLicensingException(ex)
        Dim ctx As SynchronizationContext = SynchronizationContext.Current
        If ctx IsNot Nothing Then
            ctx.Post(raise, Nothing)
        Else
            ThreadPool.QueueUserWorkItem(Sub(o) raise(o))
        End If
    End Sub

    Private Function RefusalMessage() As String
        If _template Is Nothing OrElse Not _template.Parsed Then Return "Modello di licenza non valido."
        If Not _template.HasKeyLayout(_key) Then Return "Codice di licenza non valido: attivazione rifiutata."
        Return "Attivazione rifiutata dal server di attivazione (" & _url & ", prodotto " & _productId & "): codice di licenza non riconosciuto."
    End Function
End Class

''' <summary>Lettura dei campi di una chiave. Una chiave rifiutata non porta dati: ogni campo vale 0.</summary>
Public Class KeyValidator
    Public Sub New(template As LicenseTemplate, licenseKey As String)
    End Sub

    Public Function QueryIntKeyData(fieldName As String) As Integer
        If String.IsNullOrEmpty(fieldName) Then Throw New ArgumentException("Nome del campo mancante.", NameOf(fieldName))
        Return 0
    End Function
End Class

Public NotInheritable Class KeyHelper
    Private Sub New()
    End Sub

    ''' <summary>Sempre False: il chiamante la interroga solo per una licenza valida, e questo server non ne rilascia.</summary>
    Public Shared Function DetectClockManipulation(thresholdDate As Date) As Boolean
        Return False
    End Function

    ''' <summary>Hardware ID di questa macchina: SHA1 del nome macchina e di /etc/machine-id, 20 cifre esadecimali.</summary>
    Friend Shared Function MachineHardwareId() As String
        Dim id As String = Environment.MachineName
        Try
            If File.Exists("/etc/machine-id") Then id &= File.ReadAllText("/etc/machine-id").Trim()
        Catch ex As Exception
        End Try
        Using sha As SHA1 = SHA1.Create()
            Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(id))).Replace("-", "").Substring(0, 20)
        End Using
    End Function
End Class

End Namespace
