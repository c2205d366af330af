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
    Public Enum DrawFocusRectStyle
        None
        CellFocus
        RowFocus
        RowFullFocus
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
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus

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

        Public ReadOnly Property Table As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection
        Private _mainView As Views.Base.BaseView

        Public Sub New()
            Controls.Add(Table)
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
                Return Table.DataSource
            End Get
            Set(ByVal value As Object)
                Table.DataSource = value
            End Set
        End Property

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
