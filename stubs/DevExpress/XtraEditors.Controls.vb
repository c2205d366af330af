' Stands in for the DevExpress WinForms suite (not served): the XtraEditors controls and repository
' items the client's forms use, as plain WinForms controls (labels, buttons, date and combo boxes,
' picture boxes). Editors hold EditValue and raise EditValueChanged; look settings are only held.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors
    Public Enum ImageLocation
        MiddleCenter
    End Enum
    Public Enum LabelAutoSizeMode
        Horizontal
    End Enum

    Public Class LabelControl
        Inherits Label
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AutoSizeMode As LabelAutoSizeMode
    End Class

    Public Class SimpleButton
        Inherits Button
    End Class

    ''' <summary>Casella per una data: EditValue è la data scritta (Nothing se vuota), DateTime la legge.</summary>
    Public Class DateEdit
        Inherits TextEdit
        Public Shadows ReadOnly Property Properties As New Repository.RepositoryItemDateEdit

        ''' <summary>La data del valore; Date.MinValue se il valore non è una data.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DateTime As Date
            Get
                Dim d As Date
                If TypeOf EditValue Is Date Then Return CDate(EditValue)
                If EditValue IsNot Nothing AndAlso Date.TryParse(Convert.ToString(EditValue), CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
                Return Date.MinValue
            End Get
            Set(ByVal value As Date)
                EditValue = value
            End Set
        End Property

        ''' <summary>Il formato delle date scritte e mostrate (EditFormat dell'editor, "g" nei moduli: 01/11/2026 08:00).</summary>
        Private ReadOnly Property Format As String
            Get
                Return If(Properties.EditFormat.FormatString <> "", Properties.EditFormat.FormatString, "d")
            End Get
        End Property

        Protected Overrides Function ValueText(ByVal value As Object) As String
            Return If(TypeOf value Is Date, CDate(value).ToString(Format, CultureInfo.CurrentCulture), MyBase.ValueText(value))
        End Function

        ' Un tasto non cambia il valore: lo cambia solo un testo che è già una data intera nel formato dell'editor
        Protected Overrides Sub TextTyped()
            Dim d As Date
            If Date.TryParseExact(Text, Format, CultureInfo.CurrentCulture, DateTimeStyles.None, d) AndAlso Not Object.Equals(EditValue, d) Then EditValue = d
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter Then TakeText()
        End Sub

        Protected Overrides Sub OnValidated(ByVal e As EventArgs)
            MyBase.OnValidated(e)
            TakeText()
        End Sub

        ' Lasciando la casella o con Invio, il testo diventa una data, o Nothing se vuoto
        Private Sub TakeText()
            Dim d As Date
            If Text.Trim() = "" Then
                If EditValue IsNot Nothing Then EditValue = Nothing
            ElseIf Date.TryParse(Text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) AndAlso Not Object.Equals(EditValue, d) Then
                EditValue = d
            End If
        End Sub
    End Class

    ''' <summary>Elenco a discesa delle voci di Properties.Items; EditValue è la voce scelta.</summary>
    Public Class ComboBoxEdit
        Inherits ComboBox
        Public ReadOnly Property Properties As New Repository.RepositoryItemComboBox

        Public Sub New()
            ' DropDownList rules out typing, so only listed items can be chosen; a DevExpress
            ' ComboBoxEdit accepts free text as its EditValue by default.
            DropDownStyle = ComboBoxStyle.DropDownList
            AddHandler Properties.Items.Changed, Sub()
                                                     Items.Clear()
                                                     Items.AddRange(Properties.Items.ToArray())
                                                 End Sub
        End Sub

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property EditValue As Object
            Get
                Return SelectedItem
            End Get
            Set(ByVal value As Object)
                ' A value that is not among the items leaves the previous selection in place,
                ' because a WinForms ComboBox ignores an unknown SelectedItem. EditValue then
                ' reads back the old item, whereas DevExpress keeps the value it was given.
                If value Is Nothing Then SelectedIndex = -1 Else SelectedItem = value
            End Set
        End Property
    End Class

    ''' <summary>Riquadro d'immagine; ImageChanged quando cambia l'immagine.</summary>
    Public Class PictureEdit
        Inherits PictureBox
        Public ReadOnly Property Properties As New Repository.RepositoryItemPictureEdit
        Public Event ImageChanged As EventHandler

        Public Shadows Property Image As Image
            Get
                Return MyBase.Image
            End Get
            Set(ByVal value As Image)
                MyBase.Image = value
                ' Any mode other than Stretch, including the default, shows the image as Zoom; in
                ' DevExpress the default size mode is Clip, which shows the image at its own size,
                ' cropped.
                SizeMode = If(Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Zoom)
                RaiseEvent ImageChanged(Me, EventArgs.Empty)
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Combo
        Glyph
    End Enum
    Public Enum TextEditStyles
        DisableTextEditor
        HideTextEditor
    End Enum
    Public Enum BorderStyles
        NoBorder
    End Enum
    ' Stretch non vale 0: senza valore l'immagine si adatta (Zoom)
    Public Enum PictureSizeMode
        Stretch = 1
    End Enum
    Public Enum CheckStyles
        UserDefined
    End Enum

    ''' <summary>Pulsante di un editor; la didascalia è il testo del pulsante di cella nella griglia.</summary>
    Public Class EditorButton
        Friend Property Caption As String = ""
        Public Property Enabled As Boolean = True

        Public Sub New()
        End Sub
        ''' <summary>
        ''' The kind is ignored, so no predefined glyph or behaviour follows from it, unlike a
        ''' DevExpress EditorButton.
        ''' </summary>
        Public Sub New(ByVal kind As ButtonPredefines)
        End Sub
        Public Sub New(ByVal kind As ButtonPredefines, ByVal caption As String, ByVal width As Integer, ByVal enabled As Boolean, ByVal visible As Boolean,
                       ByVal isLeft As Boolean, ByVal imageLocation As ImageLocation, ByVal image As Image, ByVal shortcut As KeyShortcut,
                       ByVal appearance As AppearanceObject, ByVal toolTip As String, ByVal tag As Object, ByVal superTip As SuperToolTip,
                       ByVal enableImageTransparency As Boolean)
            ' Only the caption and the enabled flag are kept; the width, visibility, side, image,
            ' shortcut, appearance and tips passed here are dropped, while the DevExpress button
            ' keeps them.
            Me.Caption = caption
            Me.Enabled = enabled
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As EditorButton
        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub
    End Class
    Public Delegate Sub ButtonPressedEventHandler(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)

    Public Class ListBoxItem
        Public Property Value As Object
        Public Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Return Convert.ToString(Value)
        End Function
    End Class

    Public Class CheckedListBoxItem
        Inherits ListBoxItem
        Public Property CheckState As CheckState
        Public Sub New(ByVal value As Object, ByVal isChecked As Boolean)
            MyBase.New(value)
            CheckState = If(isChecked, CheckState.Checked, CheckState.Unchecked)
        End Sub
    End Class

    Public Class CheckedListBoxItemCollection
        Inherits List(Of CheckedListBoxItem)
        Public Overloads Sub Add(ByVal value As Object, ByVal isChecked As Boolean)
            Add(New CheckedListBoxItem(value, isChecked))
        End Sub
        ''' <summary>I valori delle voci spuntate, nell'ordine dell'elenco.</summary>
        Public Function GetCheckedValues() As List(Of Object)
            Return Me.Where(Function(i) i.CheckState = CheckState.Checked).Select(Function(i) i.Value).ToList()
        End Function
    End Class

    Public Class ImageComboBoxItem
        Friend Property Description As String = ""
        Friend Property Value As Object
        ''' <summary>
        ''' The image index is ignored, so an item carries no image, unlike DevExpress.
        ''' </summary>
        Public Sub New(ByVal description As String, ByVal value As Object, ByVal imageIndex As Integer)
            Me.Description = description
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    ''' <summary>Voci di un elenco a discesa; Changed a ogni modifica.</summary>
    Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
        Friend Event Changed As EventHandler
        Public Sub AddRange(ByVal values As IEnumerable)
            For Each v As Object In values
                Add(v)
            Next
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Object)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Enum CalendarView
        Classic
        Vista
    End Enum

    ''' <summary>Impostazioni di un editor; il suo aspetto è solo tenuto.</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public Property NullText As String = ""
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject
        Public ReadOnly Property AppearanceFocused As New AppearanceObject
        Public ReadOnly Property AppearanceReadOnly As New AppearanceObject
        Public ReadOnly Property AppearanceDropDown As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Private Sub BeginInitImpl() Implements ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInitImpl() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits List(Of RepositoryItem)
    End Class

    Partial Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
    End Class

    ''' <summary>Editor con pulsanti; ButtonClick al clic su uno di essi.</summary>
    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)
        Public Property TextEditStyle As Controls.TextEditStyles
        Public Property BorderStyle As Controls.BorderStyles
        Public Event ButtonClick As Controls.ButtonPressedEventHandler

        ''' <summary>Solleva ButtonClick per il pulsante dato (da chi mostra l'editor).</summary>
        Public Sub PerformClick(ByVal sender As Object, ByVal button As Controls.EditorButton)
            RaiseEvent ButtonClick(sender, New Controls.ButtonPressedEventArgs(button))
        End Sub
    End Class

    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemButtonEdit
        Public Property CalendarTimeEditing As DefaultBoolean
        Public ReadOnly Property CalendarTimeProperties As New RepositoryItemTimeEdit
        Public Property CalendarView As CalendarView
        Public Property VistaDisplayMode As DefaultBoolean
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Items As New Controls.ComboBoxItemCollection
    End Class

    ''' <summary>Elenco di voci con immagine: nella griglia una cella mostra la descrizione della voce del suo valore.</summary>
    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItemComboBox
        Public Property SmallImages As Object
        Public Property GlyphAlignment As HorzAlignment
        Public Property ButtonsStyle As Controls.BorderStyles

        Friend Function Describe(ByVal value As Object) As String
            For Each it As Controls.ImageComboBoxItem In Items.OfType(Of Controls.ImageComboBoxItem)()
                ' Values are matched by their string form, so 1 and "1" find the same item;
                ' DevExpress matches item values by equality, where those two differ.
                If it.Value IsNot Nothing AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso Convert.ToString(it.Value) = Convert.ToString(value) Then Return it.Description
            Next
            Return Nothing
        End Function
    End Class

    Public Class RepositoryItemCheckedComboBoxEdit
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Items As New Controls.CheckedListBoxItemCollection
        Public Property AllowMultiSelect As Boolean
        Public Property SelectAllItemCaption As String = ""
    End Class

    Public Class RepositoryItemSearchControl
        Inherits RepositoryItemButtonEdit
        Public Property NullValuePrompt As String = ""
    End Class

    Public Class ClearButton
        Inherits Controls.EditorButton
    End Class

    Public Class SearchButton
        Inherits Controls.EditorButton
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Public Property Caption As String = ""
        Public Property CheckStyle As Controls.CheckStyles
        Public Property GlyphAlignment As HorzAlignment
        Public Property PictureChecked As Image
        Public Property PictureGrayed As Image
        Public Property PictureUnchecked As Image
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Public Property ErrorImage As Image
        Public Property InitialImage As Image
        Public Property SizeMode As Controls.PictureSizeMode
    End Class
End Namespace
