' Stands in for the DevExpress WinForms suite (not served): XtraBars (bar manager, bars, bar items),
' the ribbon and the alert window. Each bar item is shown as a ToolStrip item (a button, a menu, a
' label, or an editor hosted in the strip): clicking it raises ItemClick; a bar editor holds
' EditValue and raises EditValueChanged.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars
    ' Right non vale 0: senza valore la voce resta al suo posto
    Public Enum BarItemLinkAlignment
        Right = 2
    End Enum
    Public Enum BarDockStyle
        Top
    End Enum
    Public Enum BarLinkUserDefines
        PaintStyle
    End Enum
    Public Enum BarItemPaintStyle
        Standard
    End Enum

    Public Class BarItemLink
        Private ReadOnly Property Item As BarItem
        Friend Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Caption As String
            Get
                Return Item.Caption
            End Get
        End Property
    End Class

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Link As BarItemLink
        Friend Sub New(ByVal link As BarItemLink)
            Me.Link = link
        End Sub
    End Class
    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    Public Class BarItemAppearance
        Public ReadOnly Property Normal As New AppearanceObject
    End Class

    ''' <summary>Voce di barra o di ribbon; ogni posto in cui compare è un ToolStripItem.</summary>
    Public MustInherit Class BarItem
        Inherits Component
        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _glyph As Image
        Protected ReadOnly Views As New List(Of ToolStripItem)

        Public Event ItemClick As ItemClickEventHandler

        Public Property Name As String = ""
        Public Property Id As Integer
        Public Property CategoryGuid As Guid
        Public Property LargeGlyph As Image
        Public Property LargeWidth As Integer
        Public Property Width As Integer
        Public Property Alignment As BarItemLinkAlignment
        Public Property RibbonStyle As Ribbon.RibbonItemStyles
        Public Property SuperTip As SuperToolTip
        Public Property AllowGlyphSkinning As DefaultBoolean
        Public ReadOnly Property ItemAppearance As New BarItemAppearance
        Public Property TextAlignment As StringAlignment

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = value
                Refresh()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                Refresh()
            End Set
        End Property
        Public Property Glyph As Image
            Get
                Return _glyph
            End Get
            Set(ByVal value As Image)
                _glyph = value
                Refresh()
            End Set
        End Property

        ''' <summary>Fa come un clic dell'utente: solleva ItemClick.</summary>
        Public Sub PerformClick()
            If Enabled Then OnItemClick(New ItemClickEventArgs(New BarItemLink(Me)))
        End Sub
        Private Sub OnItemClick(ByVal e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        ''' <summary>Un nuovo ToolStripItem per un posto della voce (in un menu se inMenu).</summary>
        Friend Function CreateView(ByVal inMenu As Boolean, ByVal large As Boolean) As ToolStripItem
            Dim v As ToolStripItem = NewView(inMenu)
            If large AndAlso Not inMenu Then
                v.TextImageRelation = TextImageRelation.ImageAboveText
                v.Tag = LargeGlyph
            End If
            ' A destra della barra; nel ribbon (large) la voce resta nel suo gruppo, al suo posto
            If Alignment = BarItemLinkAlignment.Right AndAlso Not large Then v.Alignment = ToolStripItemAlignment.Right
            Views.Add(v)
            UpdateView(v)
            Return v
        End Function

        Protected Overridable Function NewView(ByVal inMenu As Boolean) As ToolStripItem
            Dim v As ToolStripItem = If(inMenu, New ToolStripMenuItem(), CType(New ToolStripButton(), ToolStripItem))
            AddHandler v.Click, Sub()
                                    ' Un clic su una barra non toglie il fuoco alle caselle: il testo scritto vi diventa valore prima dell'azione
                                    For Each h As ToolStripControlHost In If(v.Owner?.Items.OfType(Of ToolStripControlHost)(), {})
                                        TryCast(h.Control.Tag, BarEditItem)?.TakeText(h.Control)
                                    Next
                                    PerformClick()
                                End Sub
            Return v
        End Function

        Protected Overridable Sub UpdateView(ByVal v As ToolStripItem)
            v.Enabled = Enabled
            If TypeOf v Is ToolStripControlHost Then Return
            v.Text = Caption
            v.Image = If(TryCast(v.Tag, Image), If(Glyph, LargeGlyph))
            If ItemAppearance.Normal.Font IsNot Nothing Then v.Font = ItemAppearance.Normal.Font
            If ItemAppearance.Normal.Options.UseForeColor Then v.ForeColor = ItemAppearance.Normal.ForeColor
            If SuperTip IsNot Nothing Then v.ToolTipText = SuperTip.ToString()
        End Sub

        Protected Sub Refresh()
            For Each v As ToolStripItem In Views
                UpdateView(v)
            Next
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarStaticItem
        Inherits BarItem
        Protected Overrides Function NewView(ByVal inMenu As Boolean) As ToolStripItem
            Return New ToolStripLabel()
        End Function
    End Class

    ''' <summary>Gruppo di pulsanti del ribbon: qui non ha posto proprio.</summary>
    Public Class BarButtonGroup
        Inherits BarItem
    End Class

    ''' <summary>Voce con un sottomenu delle voci collegate.</summary>
    Public Class BarSubItem
        Inherits BarItem
        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Friend ReadOnly Property ItemLinks As IEnumerable(Of BarItem)
            Get
                Return LinksPersistInfo.Select(Function(l) l.Item)
            End Get
        End Property

        Public Sub AddItem(ByVal item As BarItem)
            LinksPersistInfo.Add(New LinkPersistInfo(item))
            For Each v As ToolStripDropDownItem In Views.OfType(Of ToolStripDropDownItem)()
                v.DropDownItems.Add(item.CreateView(True, False))
            Next
        End Sub

        Protected Overrides Function NewView(ByVal inMenu As Boolean) As ToolStripItem
            Dim v As ToolStripDropDownItem = If(inMenu, New ToolStripMenuItem(), CType(New ToolStripDropDownButton(), ToolStripDropDownItem))
            For Each l As LinkPersistInfo In LinksPersistInfo
                v.DropDownItems.Add(l.Item.CreateView(True, False))
            Next
            Return v
        End Function
    End Class

    ''' <summary>Editor in una barra: tiene EditValue e lo mostra con il controllo adatto al suo repository item.</summary>
    Public Class BarEditItem
        Inherits BarItem
        Private _value As Object
        Private _showing As Boolean
        Public Event EditValueChanged As EventHandler
        Public Property Edit As RepositoryItem

        Public Property EditValue As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                If Object.Equals(value, _value) Then Return
                _value = value
                Refresh()
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Function NewView(ByVal inMenu As Boolean) As ToolStripItem
            Dim combo = TryCast(Edit, RepositoryItemCheckedComboBoxEdit)
            If combo IsNot Nothing Then
                ' Elenco a spunta: ogni voce spuntata aggiorna le voci del repository e il valore (le spuntate, separate da ", ")
                Dim dd As New ToolStripDropDownButton()
                AddHandler dd.DropDownOpening, Sub()
                                                   dd.DropDownItems.Clear()
                                                   For Each it As XtraEditors.Controls.CheckedListBoxItem In combo.Items
                                                       Dim mi As New ToolStripMenuItem(Convert.ToString(it.Value)) With {.CheckOnClick = True, .Checked = it.CheckState = CheckState.Checked, .Tag = it}
                                                       AddHandler mi.CheckedChanged, Sub()
                                                                                         DirectCast(mi.Tag, XtraEditors.Controls.CheckedListBoxItem).CheckState = If(mi.Checked, CheckState.Checked, CheckState.Unchecked)
                                                                                         EditValue = String.Join(", ", combo.Items.GetCheckedValues())
                                                                                     End Sub
                                                       dd.DropDownItems.Add(mi)
                                                   Next
                                               End Sub
                Return dd
            End If
            Dim c As Control
            If TypeOf Edit Is RepositoryItemCheckEdit Then
                Dim cb As New CheckBox With {.AutoSize = True, .Text = DirectCast(Edit, RepositoryItemCheckEdit).Caption, .BackColor = Color.Transparent}
                AddHandler cb.CheckedChanged, Sub() If Not _showing Then EditValue = cb.Checked
                c = cb
            Else
                Dim tb As New WideTextBox With {.Width = If(Width > 0, Width, 100), .Tag = Me}
                AddHandler tb.Validated, Sub() TakeText(tb)
                AddHandler tb.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then TakeText(tb)
                c = tb
            End If
            Return New ToolStripControlHost(c)
        End Function

        ''' <summary>Il testo scritto dall'utente diventa il valore: una data per un editor di date (il valore resta se il testo non è una data), Nothing se vuoto.</summary>
        Friend Sub TakeText(ByVal box As Control)
            Dim text As String = box.Text
            If _showing OrElse Not TypeOf box Is TextBox OrElse text = ShownText() Then Return
            If text.Trim() = "" Then
                EditValue = Nothing
            ElseIf TypeOf Edit Is RepositoryItemDateEdit Then
                Dim d As Date
                If Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then EditValue = d Else Refresh()
            Else
                EditValue = text
            End If
        End Sub

        ''' <summary>Il valore come lo mostra la casella (formato di visualizzazione dell'editor).</summary>
        Private Function ShownText() As String
            Return If(Edit?.DisplayFormat, New FormatInfo()).Format(EditValue)
        End Function

        Protected Overrides Sub UpdateView(ByVal v As ToolStripItem)
            MyBase.UpdateView(v)
            _showing = True
            Dim host = TryCast(v, ToolStripControlHost)
            If TypeOf host?.Control Is CheckBox Then
                DirectCast(host.Control, CheckBox).Checked = EditValue IsNot Nothing AndAlso Not IsDBNull(EditValue) AndAlso CBool(EditValue)
            ElseIf host IsNot Nothing Then
                host.Control.Text = ShownText()
                host.ToolTipText = Caption
            Else
                v.Text = If(EditValue Is Nothing, Caption, Convert.ToString(EditValue))
            End If
            _showing = False
        End Sub
    End Class

    ''' <summary>Casella che chiede alla barra la sua larghezza (in Mono una TextBox chiede quella del suo testo).</summary>
    Friend Class WideTextBox
        Inherits TextBox
        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return New Size(Width, MyBase.GetPreferredSize(proposedSize).Height)
        End Function
    End Class

    Public Class LinkPersistInfo
        Friend ReadOnly Property Item As BarItem
        Friend ReadOnly Property BeginGroup As Boolean
        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub
        Public Sub New(ByVal item As BarItem, ByVal beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub
        ''' <summary>
        ''' userDefine and paintStyle are ignored here, so the link looks like any other, whereas
        ''' DevExpress applies the given paint style to that link.
        ''' </summary>
        Public Sub New(ByVal userDefine As BarLinkUserDefines, ByVal item As BarItem, ByVal paintStyle As BarItemPaintStyle)
            Me.Item = item
        End Sub
    End Class

    Public Class LinksInfo
        Inherits List(Of LinkPersistInfo)
        ''' <summary>Riempie una barra con le voci collegate, con un separatore prima di ogni gruppo.</summary>
        Friend Sub Fill(ByVal items As ToolStripItemCollection, ByVal large As Boolean)
            For Each l As LinkPersistInfo In Me
                If l.Item Is Nothing Then Continue For
                If l.BeginGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator())
                ' Un editor ha la sua didascalia accanto
                If TypeOf l.Item Is BarEditItem AndAlso l.Item.Caption <> "" Then items.Add(New ToolStripLabel(l.Item.Caption))
                items.Add(l.Item.CreateView(False, large))
            Next
        End Sub
    End Class

    ''' <summary>Le voci di un gestore di barre o di un ribbon, cercabili per nome anche nei sottomenu.</summary>
    Public Class BarItems
        Inherits List(Of BarItem)
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As BarItem
            Get
                Return Find(Me, name)
            End Get
        End Property
        Private Shared Function Find(ByVal items As IEnumerable(Of BarItem), ByVal name As String) As BarItem
            For Each it As BarItem In items
                If it.Name = name Then Return it
                Dim sub1 = TryCast(it, BarSubItem)
                Dim found As BarItem = If(sub1 Is Nothing, Nothing, Find(sub1.ItemLinks, name))
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawBorder As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property MultiLine As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle
        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Public ReadOnly Property OptionsBar As New BarOptions
    End Class

    ''' <summary>Zona del modulo che ospita le barre agganciate su un lato.</summary>
    Public Class BarDockControl
        Inherits Panel
    End Class

    ''' <summary>Gestore di barre: a EndInit ogni barra diventa una ToolStrip nella zona del suo lato.</summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public ReadOnly Property Items As New BarItems
        Public Property Form As Control
        Public Property MainMenu As Bar
        Public Property MaxItemId As Integer

        Public Sub New(ByVal container As IContainer)
            container?.Add(Me)
        End Sub

        Private Sub BeginInitImpl() Implements ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInitImpl() Implements ISupportInitialize.EndInit
            For Each b As Bar In Bars
                ' Every bar goes into the first top dock control (or into the form) whatever its
                ' DockStyle, DockRow, DockCol and OptionsBar say, whereas DevExpress places and
                ' lays out each bar by those settings.
                Dim host As Control = If(DockControls.FirstOrDefault(Function(d) d.Dock = DockStyle.Top), Form)
                If host Is Nothing Then Continue For
                Dim strip As New ToolStrip With {.Dock = If(host Is Form, DockStyle.Top, DockStyle.Fill), .GripStyle = ToolStripGripStyle.Hidden}
                b.LinksPersistInfo.Fill(strip.Items, False)
                host.Controls.Add(strip)
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    ''' <summary>Qui ogni voce del ribbon è grande: lo stile è solo tenuto.</summary>
    Public Enum RibbonItemStyles
        Large
    End Enum
    Public Enum RibbonQuickAccessToolbarLocation
        Hidden
    End Enum
    Public Enum RibbonControlColorScheme
        [Default]
    End Enum

    Public Class RibbonPageGroup
        Inherits Component
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Glyph As Image
        Public Property AllowMinimize As Boolean = True
        Public Property AllowTextClipping As Boolean = True
        Public Property ShowCaptionButton As Boolean = True
        Public ReadOnly Property ItemLinks As New RibbonLinks
    End Class

    Public Class RibbonLinks
        Inherits LinksInfo
        Public Overloads Sub Add(ByVal item As BarItem)
            Add(New LinkPersistInfo(item))
        End Sub
    End Class

    Public Class RibbonPage
        Inherits Component
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
    End Class

    Public Class RibbonQuickAccessToolbar
        Public Property ShowCustomizeItem As Boolean = True
    End Class

    ''' <summary>Ribbon: una scheda per pagina, ognuna con una ToolStrip dei gruppi separati da una linea.</summary>
    Public Class RibbonControl
        Inherits TabControl
        Implements ISupportInitialize
        Private _built As Boolean
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        Public ReadOnly Property Items As New BarItems
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public Property AllowMinimizeRibbon As Boolean = True
        Public Property ItemsVertAlign As VertAlignment
        Public Property MaxItemId As Integer
        Public Property ShowFullScreenButton As DefaultBoolean
        Public Property ShowToolbarCustomizeItem As Boolean = True
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation
        Public Property ToolTipController As ToolTipController

        Public Sub New()
            Dock = DockStyle.Top
        End Sub

        ''' <summary>Crea le schede delle pagine (una volta sola).</summary>
        Private Sub Build()
            ' Pages, groups and links added after this first build never appear, whereas the
            ' DevExpress ribbon shows them when they are added.
            If _built Then Return
            _built = True
            For Each p As RibbonPage In Pages
                Dim strip As New ToolStrip With {.Dock = DockStyle.Fill, .GripStyle = ToolStripGripStyle.Hidden, .ImageScalingSize = New Size(32, 32)}
                For Each g As RibbonPageGroup In p.Groups
                    If strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator())
                    g.ItemLinks.Fill(strip.Items, True)
                Next
                Dim tab As New TabPage(p.Text)
                tab.Controls.Add(strip)
                TabPages.Add(tab)
            Next
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            Build()
            MyBase.OnHandleCreated(e)
        End Sub
        Private Sub BeginInitImpl() Implements ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInitImpl() Implements ISupportInitialize.EndInit
            Build()
        End Sub
    End Class

    ''' <summary>Vista "backstage" del ribbon: qui resta nascosta.</summary>
    Public Class BackstageViewControl
        Inherits Panel
        Public ReadOnly Property Items As New List(Of BackstageViewTabItem)
        Public Property SelectedTab As BackstageViewTabItem
        Public Property ColorScheme As RibbonControlColorScheme
        Public Sub New()
            Visible = False
        End Sub
    End Class

    Public Class BackstageViewClientControl
        Inherits Panel
    End Class

    Public Class BackstageViewTabItem
        Inherits Component
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property ContentControl As BackstageViewClientControl
        Public Property Selected As Boolean
    End Class
End Namespace

Namespace DevExpress.XtraBars.Alerter
    Public Class AlertButton
        Friend ReadOnly Property Image As Image
        ''' <summary>
        ''' Hint is never shown in this stub, whereas DevExpress shows it as the button's tooltip.
        ''' </summary>
        Public Property Hint As String = ""
        Public Property Name As String = ""
        Public Sub New(ByVal image As Image)
            Me.Image = image
        End Sub
    End Class

    Public Class AlertInfo
        Friend ReadOnly Property Caption As String
        Friend ReadOnly Property Text As String
        Public Sub New(ByVal caption As String, ByVal text As String)
            Me.Caption = caption
            Me.Text = text
        End Sub
    End Class

    Public Class AlertFormClosingEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Avviso: una piccola finestra in basso a destra dello schermo che si chiude da sé dopo AutoFormDelay ms.</summary>
    Public Class AlertControl
        Inherits Component
        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public ReadOnly Property AppearanceText As New AppearanceObject
        Public Property AutoFormDelay As Integer = 7000
        Public ReadOnly Property Buttons As New List(Of AlertButton)
        Public Event FormClosing As EventHandler(Of AlertFormClosingEventArgs)

        Public Function Show(ByVal owner As Form, ByVal info As AlertInfo) As Form
            Dim frm As New Form With {.Text = info.Caption, .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ShowInTaskbar = False,
                .TopMost = True, .StartPosition = FormStartPosition.Manual, .Size = New Size(360, 130)}
            Dim wa As Rectangle = Screen.PrimaryScreen.WorkingArea
            frm.Location = New Point(wa.Right - frm.Width, wa.Bottom - frm.Height)
            Dim caption As New Label With {.Text = info.Caption, .Dock = DockStyle.Top, .AutoSize = False, .Height = 26, .Font = AppearanceCaption.Font}
            Dim body As New Label With {.Text = info.Text, .Dock = DockStyle.Fill, .Font = AppearanceText.Font}
            frm.Controls.Add(body)
            frm.Controls.Add(caption)
            For Each b As AlertButton In Buttons.Where(Function(x) x.Image IsNot Nothing)
                ' The button is only a picture and clicking it raises nothing, whereas the
                ' DevExpress AlertControl raises ButtonClick.
                frm.Controls.Add(New PictureBox With {.Image = b.Image, .Dock = DockStyle.Left, .SizeMode = PictureBoxSizeMode.Zoom, .Width = 48, .Name = b.Name})
            Next
            Dim closer As New Timer With {.Interval = Math.Max(1, AutoFormDelay)}
            AddHandler closer.Tick, Sub()
                                        closer.Dispose()
                                        frm.Close()
                                    End Sub
            AddHandler frm.FormClosing, Sub() RaiseEvent FormClosing(Me, New AlertFormClosingEventArgs)
            AddHandler frm.FormClosed, Sub() closer.Dispose()
            If owner IsNot Nothing AndAlso Not owner.IsDisposed Then frm.Show(owner) Else frm.Show()
            closer.Start()
            Return frm
        End Function
    End Class
End Namespace
