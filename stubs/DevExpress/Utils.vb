' Stands in for the DevExpress WinForms suite (not served): DevExpress.Utils (appearance and
' format objects, image collections, tool tips), DevExpress.Data, LookAndFeel and the splash
' screen manager, with the members the client's forms call. Appearance and look-and-feel settings
' are only held.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
    End Enum
    Public Enum HorzAlignment
        [Default]
        Center
        Far
    End Enum
    Public Enum VertAlignment
        Center
    End Enum
    ' DateTime non vale 0: senza tipo il valore non si formatta
    Public Enum FormatType
        DateTime = 2
    End Enum
    Public Enum WordWrap
        Wrap
    End Enum
    Public Enum Trimming
        None
    End Enum
    Public Enum Locations
        Bottom
    End Enum
    Public Enum GroupElementLocation
        AfterText
    End Enum

    Public Class KeyShortcut
        ''' <summary>
        ''' The key is ignored and nothing is stored; a DevExpress KeyShortcut keeps the key it is
        ''' given so that it can be shown and matched.
        ''' </summary>
        Public Sub New(ByVal key As Keys)
        End Sub
    End Class

    ''' <summary>Formato di visualizzazione di un valore (tipo e stringa di formato).</summary>
    Public Class FormatInfo
        Public Property FormatType As FormatType
        Public Property FormatString As String = ""

        ''' <summary>Il valore come testo secondo il formato, nella cultura corrente.</summary>
        Friend Function Format(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            ' FormatString is applied only when FormatType is DateTime; a DevExpress FormatInfo
            ' also applies it to numeric and custom format types, where this stub gives the plain
            ' invariant-free ToString text.
            If FormatType = FormatType.DateTime AndAlso FormatString <> "" AndAlso TypeOf value Is IFormattable Then
                Dim f As String = FormatString
                ' "{0:…}" o un formato semplice come "g", "c2"
                If f.Contains("{0") Then Return String.Format(CultureInfo.CurrentCulture, f, value)
                Return DirectCast(value, IFormattable).ToString(f, CultureInfo.CurrentCulture)
            End If
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseImage As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
        Public Property Trimming As Trimming
    End Class

    ''' <summary>Aspetto di un elemento: colori e carattere, tenuti e non applicati.</summary>
    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

    ''' <summary>Immagini serializzate di una ImageCollection: una striscia di immagini affiancate (PNG o altro formato letto da Image).</summary>
    <TypeConverter(GetType(ImageCollectionStreamer.Converter))>
    Public Class ImageCollectionStreamer
        Friend ReadOnly Property Strip As Image
        Friend Sub New(ByVal strip As Image)
            Me.Strip = strip
        End Sub

        ''' <summary>Legge la striscia da byte o da testo base64 (come la scrive un file .resx).</summary>
        Public Class Converter
            Inherits TypeConverter
            Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
                Return sourceType Is GetType(String) OrElse sourceType Is GetType(Byte()) OrElse MyBase.CanConvertFrom(context, sourceType)
            End Function
            Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
                Dim bytes As Byte() = If(TypeOf value Is String, Convert.FromBase64String(CStr(value)), TryCast(value, Byte()))
                If bytes Is Nothing Then Return MyBase.ConvertFrom(context, culture, value)
                If bytes.Length = 0 Then Return New ImageCollectionStreamer(Nothing)
                Return New ImageCollectionStreamer(Image.FromStream(New IO.MemoryStream(bytes)))
            End Function
        End Class
    End Class

    Public Class ImageCollectionImages
        Inherits List(Of Image)
        Private ReadOnly _owner As ImageCollection
        Private ReadOnly _keys As New Dictionary(Of Integer, String)
        Friend Sub New(ByVal owner As ImageCollection)
            _owner = owner
        End Sub

        ''' <summary>L'immagine al posto dato; un posto ancora vuoto vale un'immagine bianca della misura della raccolta.</summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Image
            Get
                ' A blank bitmap is added for each missing index up to the one asked for, so an
                ' index past the end never fails here, unlike an ordinary list indexer, which
                ' throws.
                Fill(index)
                Return MyBase.Item(index)
            End Get
        End Property

        Public Sub SetKeyName(ByVal index As Integer, ByVal name As String)
            Fill(index)
            _keys(index) = name
        End Sub

        Private Sub Fill(ByVal index As Integer)
            While Count <= index
                Add(New Bitmap(Math.Max(1, _owner.ImageSize.Width), Math.Max(1, _owner.ImageSize.Height)))
            End While
        End Sub
    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize
        Private _stream As ImageCollectionStreamer
        Public Property ImageSize As New Size(16, 16)
        Public ReadOnly Property Images As ImageCollectionImages

        Public Sub New(ByVal container As IContainer)
            Images = New ImageCollectionImages(Me)
            container?.Add(Me)
        End Sub

        ''' <summary>Taglia la striscia in immagini di ImageSize, da sinistra a destra.</summary>
        Public Property ImageStream As ImageCollectionStreamer
            Get
                Return _stream
            End Get
            Set(ByVal value As ImageCollectionStreamer)
                _stream = value
                Images.Clear()
                If value Is Nothing OrElse value.Strip Is Nothing Then Return
                Dim w As Integer = Math.Max(1, ImageSize.Width)
                For x As Integer = 0 To value.Strip.Width - w Step w
                    Dim bmp As New Bitmap(w, ImageSize.Height)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.DrawImage(value.Strip, New Rectangle(0, 0, w, ImageSize.Height), New Rectangle(x, 0, w, ImageSize.Height), GraphicsUnit.Pixel)
                    End Using
                    Images.Add(bmp)
                Next
            End Set
        End Property

        Private Sub BeginInitImpl() Implements ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInitImpl() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ToolTipController
        Inherits Component
        Public Property Active As Boolean = True
        Public Sub New(ByVal container As IContainer)
            container?.Add(Me)
        End Sub
    End Class

    Public Class ToolTipItem
        Public Property Text As String = ""
        Public Property LeftIndent As Integer
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    ''' <summary>Suggerimento a più righe: il testo delle sue voci, una per riga.</summary>
    Public Class SuperToolTip
        Public Property AllowHtmlText As DefaultBoolean
        Public ReadOnly Property Items As New List(Of ToolTipItem)
        Public Overrides Function ToString() As String
            Return String.Join(Environment.NewLine, Items.Select(Function(i) i.Text))
        End Function
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Class UserLookAndFeel
        ''' <summary>
        ''' SkinName is only held here and changes how nothing is painted, whereas in DevExpress it
        ''' picks the skin the controls draw with.
        ''' </summary>
        Public Property SkinName As String = ""
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

    Public Class DefaultLookAndFeel
        Inherits Component
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public Sub New(ByVal container As IContainer)
            container?.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Data
    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
    End Enum
    Public Enum SummaryItemType
        Sum
        Count
        Custom
    End Enum
    Public Enum CustomSummaryProcess
        Start
        Calculate
        Finalize
    End Enum

    Public Class CustomSummaryEventArgs
        Inherits EventArgs
        Public Property SummaryProcess As CustomSummaryProcess
        Public Property FieldValue As Object
        Public Property TotalValue As Object
    End Class
    Public Delegate Sub CustomSummaryEventHandler(ByVal sender As Object, ByVal e As CustomSummaryEventArgs)
End Namespace

Namespace DevExpress.XtraSplashScreen
    ''' <summary>Gestore della schermata d'attesa: qui non mostra nulla.</summary>
    Public Class SplashScreenManager
        Inherits Component
        ''' <summary>
        ''' All four arguments are ignored and no form is kept; the DevExpress manager records the
        ''' parent form and the splash form type so that it can show that form later.
        ''' </summary>
        Public Sub New(ByVal parentForm As Form, ByVal splashFormType As Type, ByVal useFadeIn As Boolean, ByVal useFadeOut As Boolean)
        End Sub
    End Class
End Namespace
