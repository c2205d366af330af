' Stands in for the DevExpress WinForms suite (not served): the XtraEditors editors as plain
' WinForms controls, with the members the forms call.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        Numeric
        RegEx
        Regular
    End Enum

    Public Class MaskProperties
        Public Property MaskType As MaskType = MaskType.None
        Public Property EditMask As String = ""
        Public Property UseMaskAsDisplayFormat As Boolean = False

        ''' <summary>Vero se il testo è accettabile per la maschera (vuoto compreso).</summary>
        Friend Function Accepts(ByVal text As String) As Boolean
            If text = "" Then Return True
            Select Case MaskType
                Case MaskType.Numeric
                    Dim d As Decimal
                    Return text = "-" OrElse Decimal.TryParse(text, NumberStyles.Number, CultureInfo.CurrentCulture, d)
                Case MaskType.Regular
                    Return Regex.IsMatch(text, "^(?:" & EditMask & ")$")
                Case MaskType.RegEx
                    ' Ammesso anche un inizio ancora incompleto, fatto dei soli caratteri del modello
                    If Regex.IsMatch(text, "^(?:" & EditMask & ")$") Then Return True
                    Return Regex.IsMatch(text, "^[0-9.]*$") AndAlso text.Length <= 15
            End Select
            Return True
        End Function

        ''' <summary>Il testo come lo mostra la maschera numerica ("#0.0000;" → "0,0150").</summary>
        Friend Function Format(ByVal text As String) As String
            Dim d As Decimal
            If MaskType = MaskType.Numeric AndAlso Decimal.TryParse(text, NumberStyles.Number, CultureInfo.CurrentCulture, d) Then
                Return d.ToString(EditMask.TrimEnd(";"c), CultureInfo.CurrentCulture)
            End If
            Return text
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Partial Public Class RepositoryItemTextEdit
        Implements ISupportInitialize
        Public ReadOnly Property Mask As New DevExpress.XtraEditors.Mask.MaskProperties
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    ''' <summary>Casella di testo con EditValue e maschera di input.</summary>
    Partial Public Class TextEdit
        Inherits TextBox

        Private _editValue As Object
        Private _setting As Boolean

        Public Event EditValueChanged As EventHandler

        Public ReadOnly Property Properties As New Repository.RepositoryItemTextEdit

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(ByVal value As Object)
                _setting = True
                Try
                    _editValue = value
                    MyBase.Text = ValueText(value)
                Finally
                    _setting = False
                End Try
                OnEditValueChanged(EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Il testo assegnato passa dalla maschera ("0,015" diventa "0,0150").</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = Properties.Mask.Format(value)
            End Set
        End Property

        ''' <summary>Il valore come lo mostra la casella.</summary>
        Protected Overridable Function ValueText(ByVal value As Object) As String
            Return Properties.Mask.Format(If(value Is Nothing, "", Convert.ToString(value, CultureInfo.CurrentCulture)))
        End Function

        Private Sub OnEditValueChanged(ByVal e As EventArgs)
            RaiseEvent EditValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not _setting Then TextTyped()
        End Sub

        ''' <summary>Il testo scritto dall'utente diventa il valore.</summary>
        Protected Overridable Sub TextTyped()
            _editValue = Text
            OnEditValueChanged(EventArgs.Empty)
        End Sub

        ' La maschera rifiuta i tasti che darebbero un testo non valido
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            Dim candidate As String = Text.Substring(0, SelectionStart) & e.KeyChar & Text.Substring(SelectionStart + SelectionLength)
            If Not Properties.Mask.Accepts(candidate) Then e.Handled = True
        End Sub

    End Class

    ''' <summary>Elenco di voci.</summary>
    Partial Public Class ListBoxControl
        Inherits ListBox
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
