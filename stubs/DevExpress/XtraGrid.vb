' Stands in for the DevExpress WinForms suite (not served): the XtraGrid grid as a control that
' hosts a DataGridView showing the rows of its DataSource.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace DevExpress.XtraGrid.Views.Base
    Partial Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String = ""
        Private _grid As GridControl

        Public Property GridControl As GridControl
            Get
                Return _grid
            End Get
            Set(ByVal value As GridControl)
                _grid = value
                ApplyOptions()
            End Set
        End Property

        ''' <summary>Riporta le opzioni della vista sulla griglia che la mostra.</summary>
        Protected Friend Overridable Sub ApplyOptions()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ApplyOptions()
        End Sub
    End Class

    Partial Public Class ColumnView
        Inherits BaseView
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    ''' <summary>
    ''' Only None is defined in this stub, while the DevExpress enum also has cell and row focus
    ''' styles.
    ''' </summary>
    Public Enum DrawFocusRectStyle
        None
    End Enum

    Partial Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
    End Class

    Partial Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Partial Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property EnableAppearanceHideSelection As Boolean = True
    End Class

    Partial Public Class GridView
        Inherits DevExpress.XtraGrid.Views.Base.ColumnView

        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public Property FocusRectStyle As DrawFocusRectStyle

        ''' <summary>
        ''' Only Editable, ShowIndicator and EnableAppearanceFocusedRow reach the DataGridView here;
        ''' ShowGroupPanel, FocusRectStyle and the cell and hide-selection options are stored but
        ''' change nothing, whereas the DevExpress grid shows a group panel when ShowGroupPanel is
        ''' true.
        ''' </summary>
        Protected Friend Overrides Sub ApplyOptions()
            If GridControl Is Nothing Then Return
            Dim g As DataGridView = GridControl.Table
            g.ReadOnly = Not OptionsBehavior.Editable
            g.RowHeadersVisible = OptionsView.ShowIndicator
            If Not OptionsSelection.EnableAppearanceFocusedRow Then
                g.DefaultCellStyle.SelectionBackColor = g.DefaultCellStyle.BackColor
                g.DefaultCellStyle.SelectionForeColor = g.DefaultCellStyle.ForeColor
            End If
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    Partial Public Class ViewRepositoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of Views.Base.BaseView)

        Public Sub AddRange(ByVal views As Views.Base.BaseView())
            For Each v As Views.Base.BaseView In views
                Add(v)
            Next
        End Sub
    End Class

    ''' <summary>Griglia: una DataGridView che mostra le righe della sorgente dati.</summary>
    Partial Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Friend ReadOnly Property Table As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection
        Private _mainView As Views.Base.BaseView

        Private _source As Object
        Private WithEvents _bs As BindingSource
        Private _cm As CurrencyManager
        Private _syncing As Boolean

        Public Sub New()
            Controls.Add(Table)
            AddHandler Table.BindingContextChanged, AddressOf HookPosition
            AddHandler Table.DataSourceChanged, AddressOf HookPosition
        End Sub

        Public Property MainView As Views.Base.BaseView
            Get
                Return _mainView
            End Get
            Set(ByVal value As Views.Base.BaseView)
                _mainView = value
                If value IsNot Nothing Then value.GridControl = Me
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DataSource As Object
            Get
                Return If(_source, Table.DataSource)
            End Get
            Set(ByVal value As Object)
                _source = value
                _bs = TryCast(value, BindingSource)
                Table.DataSource = Shown()
            End Set
        End Property

        ''' <summary>
        ''' Come nella griglia vera, filtro e ordinamento della vista non toccano il BindingSource: su una sua
        ''' DataView la griglia mostra una DataView propria della stessa tabella, e la riga corrente dell'una
        ''' segue quella dell'altro.
        ''' </summary>
        Private Function Shown() As Object
            Dim dv = TryCast(_bs?.List, DataView)
            If dv Is Nothing Then Return _source
            Dim mine = TryCast(Table.DataSource, DataView)
            Return If(mine IsNot Nothing AndAlso mine.Table Is dv.Table, mine, New DataView(dv.Table))
        End Function

        Private Sub SourceReset(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles _bs.ListChanged
            If e.ListChangedType <> ListChangedType.Reset Then Return
            Dim l As Object = Shown()
            If l IsNot Table.DataSource Then Table.DataSource = l
        End Sub

        Private Sub HookPosition(ByVal sender As Object, ByVal e As EventArgs)
            Dim cm = If(Table.DataSource Is Nothing OrElse Table.BindingContext Is Nothing, Nothing, TryCast(Table.BindingContext(Table.DataSource, Table.DataMember), CurrencyManager))
            If cm Is _cm Then Return
            If _cm IsNot Nothing Then RemoveHandler _cm.PositionChanged, AddressOf GridPosition
            _cm = cm
            If _cm IsNot Nothing Then AddHandler _cm.PositionChanged, AddressOf GridPosition
        End Sub

        ' La riga corrente passa dalla griglia al BindingSource e viceversa (la stessa riga della tabella)
        Private Sub GridPosition(ByVal sender As Object, ByVal e As EventArgs)
            If _bs IsNot Nothing AndAlso _cm.List IsNot _bs Then MovePosition(_cm, _bs.CurrencyManager)
        End Sub
        Private Sub SourcePosition(ByVal sender As Object, ByVal e As EventArgs) Handles _bs.PositionChanged
            If _cm IsNot Nothing AndAlso _cm.List IsNot _bs Then MovePosition(_bs.CurrencyManager, _cm)
        End Sub
        Private Sub MovePosition(ByVal source As CurrencyManager, ByVal target As CurrencyManager)
            If _syncing OrElse source.Position < 0 OrElse source.Position >= source.Count Then Return
            Dim row As DataRow = TryCast(source.List(source.Position), DataRowView)?.Row
            For i As Integer = 0 To target.Count - 1
                If TryCast(target.List(i), DataRowView)?.Row Is row Then
                    _syncing = True
                    target.Position = i
                    _syncing = False
                    Return
                End If
            Next
        End Sub

        ''' <summary>Rilegge le righe dalla sorgente dati.</summary>
        Public Sub RefreshDataSource()
            Dim src As Object = Table.DataSource
            Table.DataSource = Nothing
            Table.DataSource = src
            If _mainView IsNot Nothing Then _mainView.ApplyOptions()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
