' Stands in for the DevExpress WinForms suite (not served): the XtraGrid views, columns, summaries
' and layout-view parts the client's forms use. A view works on the list its grid's DataGridView
' shows (a DataView, or a BindingSource over one): ActiveFilterCriteria becomes that list's row
' filter and SortInfo its sort; cells show the display text (DisplayFormat, image-combo
' descriptions, CustomColumnDisplayText), which ExportToCsv also writes. Row handles are positions
' in the shown list, and so are ListSourceRowIndex values.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms
Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid
    Public Enum ColumnSortMode
        Value
        Custom
    End Enum
    Public Enum FormatConditionEnum
        Equal
    End Enum

    Partial Public Class GridControl
        Friend Const InvalidRowHandle As Integer = Integer.MinValue
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public Property MenuManager As Object

        ' La DataGridView aggiunta dal costruttore: la vista principale ne gestisce testi, colonne e clic
        Private Sub HookTable(ByVal sender As Object, ByVal e As ControlEventArgs) Handles Me.ControlAdded
            If e.Control IsNot Table Then Return
            AddHandler Table.DataBindingComplete, Sub() TryCast(MainView, ColumnView)?.SyncColumns()
            AddHandler Table.CellFormatting, Sub(s, a) TryCast(MainView, ColumnView)?.FormatCell(a)
            AddHandler Table.CellContentClick, Sub(s, a) TryCast(MainView, ColumnView)?.ClickCell(a)
        End Sub
    End Class

    Public Class GridSummaryItem
        Friend ReadOnly Property SummaryType As SummaryItemType
        Friend ReadOnly Property FieldName As String
        Friend ReadOnly Property DisplayFormat As String
        Public Sub New(ByVal type As SummaryItemType, ByVal fieldName As String, ByVal displayFormat As String)
            SummaryType = type
            Me.FieldName = fieldName
            Me.DisplayFormat = displayFormat
        End Sub
    End Class

    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem
        Public Sub New(ByVal type As SummaryItemType, ByVal fieldName As String, ByVal displayFormat As String)
            MyBase.New(type, fieldName, displayFormat)
        End Sub
    End Class

    ''' <summary>Riepilogo per gruppo: qui la griglia non raggruppa, così è solo tenuto.</summary>
    Public Class GridGroupSummaryItem
        Inherits GridSummaryItem
        ''' <summary>
        ''' The showInColumn argument is ignored in this stub. DevExpress keeps it as the column
        ''' whose group footer shows the summary.
        ''' </summary>
        Public Sub New(ByVal type As SummaryItemType, ByVal fieldName As String, ByVal showInColumn As GridColumn, ByVal displayFormat As String)
            MyBase.New(type, fieldName, displayFormat)
        End Sub
        ''' <summary>
        ''' The showInColumn and tag arguments are both dropped here. DevExpress keeps the column
        ''' for the group footer and stores tag in the item's Tag property.
        ''' </summary>
        Public Sub New(ByVal type As SummaryItemType, ByVal fieldName As String, ByVal showInColumn As GridColumn, ByVal displayFormat As String, ByVal tag As Object)
            MyBase.New(type, fieldName, displayFormat)
        End Sub
    End Class

    ''' <summary>
    ''' Only holds its settings in this stub, because FormatCell never reads FormatConditions. In
    ''' DevExpress, a matching condition applies its Appearance to the cell, or to the whole row
    ''' when ApplyToRow is set.
    ''' </summary>
    Public Class StyleFormatCondition
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property ApplyToRow As Boolean
        Public Property Column As GridColumn
        Public Property Condition As FormatConditionEnum
        Public Property Value1 As Object
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowGroup As DefaultBoolean
        Public Property AllowIncrementalSearch As Boolean = True
        Public Property AllowMerge As DefaultBoolean
        Public Property AllowMove As Boolean = True
        Public Property AllowShowHide As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property AllowSort As DefaultBoolean
        Public Property FixedWidth As Boolean
        Public Property Printable As DefaultBoolean
        Public Property [ReadOnly] As Boolean
        Public Property ShowCaption As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property ShowInExpressionEditor As Boolean = True
        Public Property TabStop As Boolean = True
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
    End Class

    ''' <summary>Colonna di una vista: un campo della sorgente con intestazione, formato ed editor.</summary>
    Public Class GridColumn
        Inherits Component
        Private _visibleIndex As Integer = -1
        Friend View As ColumnView
        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property Caption As String = ""
        Public Property Width As Integer = 75
        Public Property ColumnEdit As RepositoryItem
        Public Property ImageAlignment As StringAlignment
        Public Property Image As Image
        Public Property SortMode As ColumnSortMode
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public ReadOnly Property Summary As New List(Of GridSummaryItem)

        ''' <summary>Ordina la vista per questa colonna (prima delle altre colonne d'ordinamento).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SortOrder As ColumnSortOrder
            Get
                Return If(View?.SortInfo.FirstOrDefault(Function(s) s.Column Is Me)?.SortOrder, ColumnSortOrder.None)
            End Get
            Set(ByVal value As ColumnSortOrder)
                If View Is Nothing Then Return
                View.SortInfo.RemoveAll(Function(s) s.Column Is Me)
                If value <> ColumnSortOrder.None Then View.SortInfo.Insert(0, New GridColumnSortInfo(Me, value))
                View.InvalidateColumns()
            End Set
        End Property

        ''' <summary>Posto fra le colonne mostrate; -1 se nascosta.</summary>
        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(ByVal value As Integer)
                _visibleIndex = value
                View?.InvalidateColumns()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visibleIndex >= 0
            End Get
            Set(ByVal value As Boolean)
                If value = Visible Then Return
                VisibleIndex = If(value, If(View Is Nothing, 0, View.Columns.Max(Function(c) c.VisibleIndex) + 1), -1)
            End Set
        End Property
        ''' <summary>L'editor a pulsanti della colonna (solo un ButtonEdit vero e proprio, non le caselle che ne derivano); Nothing se non ne ha.</summary>
        Friend ReadOnly Property Buttons As RepositoryItemButtonEdit
            Get
                Return If(ColumnEdit IsNot Nothing AndAlso ColumnEdit.GetType() Is GetType(RepositoryItemButtonEdit), DirectCast(ColumnEdit, RepositoryItemButtonEdit), Nothing)
            End Get
        End Property
        ''' <summary>L'intestazione mostrata: Caption, o il nome del campo.</summary>
        Friend ReadOnly Property HeaderText As String
            Get
                Return If(Caption <> "", Caption, FieldName)
            End Get
        End Property
    End Class

    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)
        Private ReadOnly _view As ColumnView
        Friend Sub New(ByVal view As ColumnView)
            _view = view
        End Sub
        Public Sub AddRange(ByVal columns As IEnumerable(Of GridColumn))
            For Each c As GridColumn In columns
                Add(c)
            Next
        End Sub
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As GridColumn
            Get
                Return Me.FirstOrDefault(Function(c) c.FieldName = fieldName)
            End Get
        End Property
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GridColumn)
            item.View = _view
            MyBase.InsertItem(index, item)
            _view.InvalidateColumns()
        End Sub
    End Class

    Public Class GridColumnSortInfo
        Friend ReadOnly Property Column As GridColumn
        Friend ReadOnly Property SortOrder As ColumnSortOrder
        Public Sub New(ByVal column As GridColumn, ByVal sortOrder As ColumnSortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub
    End Class

    Public Class LayoutViewColumn
        Inherits GridColumn
        Public Property CustomizationCaption As String = ""
        Public Property LayoutViewField As Views.Layout.LayoutViewField
        Public Property ShowButtonMode As ShowButtonModeEnum
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Enum ShowFilterPanelMode
        Never
    End Enum
    Public Enum ScrollVisibility
        Horizontal
    End Enum
    Public Enum ShowButtonModeEnum
        ShowOnlyInEditor
    End Enum

    Public Class CustomColumnDisplayTextEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
        Friend Sub New(ByVal column As GridColumn, ByVal listSourceRowIndex As Integer, ByVal value As Object, ByVal displayText As String)
            Me.Column = column
            Me.ListSourceRowIndex = listSourceRowIndex
            Me.Value = value
            Me.DisplayText = displayText
        End Sub
    End Class
    Public Delegate Sub CustomColumnDisplayTextEventHandler(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs)

    ''' <summary>Opzioni di una vista che qui sono solo tenute (personalizzazione, menu, stampa, filtro, testi).</summary>
    Public Class ViewOptions
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowSort As Boolean = True
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
        Public Property ShowAddNewSummaryItem As DefaultBoolean
        Public Property ShowAutoFilterRowItem As Boolean = True
        Public Property ShowDateTimeGroupIntervalItems As Boolean = True
        Public Property ShowGroupSortSummaryItems As Boolean = True
        Public Property ShowSplitItem As Boolean = True
        Public Property AllowMultilineHeaders As Boolean
        Public Property ExpandAllGroups As Boolean = True
        Public Property PrintVertLines As Boolean = True
        Public Property AllowColumnMRUFilterList As Boolean = True
        Public Property AllowFilterEditor As Boolean = True
        Public Property AllowFilterIncrementalSearch As Boolean = True
        Public Property AllowMRUFilterList As Boolean = True
        Public Property AllowMultiSelectInCheckedFilterPopup As Boolean = True
        Public Property TextToControlDistance As Integer
    End Class

    ''' <summary>Gli aspetti di una vista, solo tenuti.</summary>
    Public Class ViewAppearances
        Public ReadOnly Property FooterPanel As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property FilterPanel As New AppearanceObject
        Public ReadOnly Property FilterCloseButton As New AppearanceObject
        Public ReadOnly Property ViewBackground As New AppearanceObject
        Public ReadOnly Property ViewCaption As New AppearanceObject
        Public ReadOnly Property Card As New AppearanceObject
        Public ReadOnly Property CardCaption As New AppearanceObject
        Public ReadOnly Property FocusedCardCaption As New AppearanceObject
        Public ReadOnly Property SelectedCardCaption As New AppearanceObject
        Public ReadOnly Property HideSelectionCardCaption As New AppearanceObject
        Public ReadOnly Property FieldCaption As New AppearanceObject
        Public ReadOnly Property FieldValue As New AppearanceObject
        Public ReadOnly Property FieldEditingValue As New AppearanceObject
        Public ReadOnly Property SelectionFrame As New AppearanceObject
        Public ReadOnly Property SeparatorLine As New AppearanceObject
    End Class

    Partial Public Class ColumnView
        Private _filter As CriteriaOperator
        Private _sort As String = ""
        Private _sortedView As DataView
        Private _columnsBuilt As Boolean
        Private _footer As Label

        Public Event CustomColumnDisplayText As CustomColumnDisplayTextEventHandler
        Public Event CustomSummaryCalculate As CustomSummaryEventHandler

        Private _columns As GridColumnCollection
        Public ReadOnly Property Columns As GridColumnCollection
            Get
                If _columns Is Nothing Then _columns = New GridColumnCollection(Me)
                Return _columns
            End Get
        End Property
        Public ReadOnly Property SortInfo As New List(Of GridColumnSortInfo)
        Public ReadOnly Property FormatConditions As New List(Of StyleFormatCondition)
        Public ReadOnly Property Appearance As New ViewAppearances
        Public ReadOnly Property AppearancePrint As New ViewAppearances
        Public ReadOnly Property OptionsCustomization As New ViewOptions
        Public ReadOnly Property OptionsMenu As New ViewOptions
        Public ReadOnly Property OptionsPrint As New ViewOptions
        Public ReadOnly Property OptionsFilter As New ViewOptions
        Public ReadOnly Property OptionsItemText As New ViewOptions
        Public Property ActiveFilterEnabled As Boolean = True

        ''' <summary>Il filtro delle righe mostrate (Nothing: tutte).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ActiveFilterCriteria As CriteriaOperator
            Get
                Return _filter
            End Get
            Set(ByVal value As CriteriaOperator)
                _filter = value
                ApplyListView()
                If _footer IsNot Nothing Then _footer.Text = FooterText()
            End Set
        End Property

        ''' <summary>La lista mostrata dalla griglia (vuota senza sorgente).</summary>
        Private Function ShownList() As IList
            Dim g As DataGridView = GridControl?.Table
            If g Is Nothing OrElse g.DataSource Is Nothing Then Return New Object() {}
            Return If(TryCast(g.BindingContext(g.DataSource, g.DataMember), CurrencyManager)?.List, New Object() {})
        End Function

        ' Filtro e ordinamento passano alla lista mostrata: il filtro di un BindingSource o il RowFilter di un DataView
        Private Sub ApplyListView()
            Dim filter As String = If(ActiveFilterEnabled, CriteriaOperator.ToRowFilter(_filter), "")
            Dim sort As String = String.Join(", ", SortInfo.Where(Function(s) s.Column IsNot Nothing AndAlso s.SortOrder <> ColumnSortOrder.None).
                Select(Function(s) New OperandProperty(s.Column.FieldName).ToString() & If(s.SortOrder = ColumnSortOrder.Descending, " DESC", "")))
            Dim l As IList = ShownList()
            Dim dv As DataView = If(TryCast(l, DataView), TryCast(TryCast(l, BindingSource)?.List, DataView))
            If TypeOf l Is BindingSource Then
                If DirectCast(l, BindingSource).Filter <> filter Then DirectCast(l, BindingSource).Filter = filter
            ElseIf dv IsNot Nothing AndAlso dv.RowFilter <> filter Then
                dv.RowFilter = filter
            End If
            ' L'ordinamento va sul DataView stesso; uno scelto dall'utente (clic sull'intestazione) resta finché SortInfo non cambia
            If dv IsNot Nothing AndAlso (sort <> _sort OrElse dv IsNot _sortedView) AndAlso (sort <> "" OrElse _sort <> "") Then
                dv.Sort = sort
                _sort = sort
                _sortedView = dv
            End If
        End Sub

        Public ReadOnly Property RowCount As Integer
            Get
                Return ShownList().Count
            End Get
        End Property
        Public ReadOnly Property DataRowCount As Integer
            Get
                ' In DevExpress, DataRowCount counts only data rows, while RowCount also counts
                ' group rows. This view never groups, so the two are the same count here.
                Return RowCount
            End Get
        End Property

        Public Function GetRow(ByVal rowHandle As Integer) As Object
            Dim l As IList = ShownList()
            Return If(rowHandle >= 0 AndAlso rowHandle < l.Count, l(rowHandle), Nothing)
        End Function
        Public Function GetDataRow(ByVal rowHandle As Integer) As DataRow
            Return TryCast(GetRow(rowHandle), DataRowView)?.Row
        End Function

        Public Function GetRowCellValue(ByVal rowHandle As Integer, ByVal fieldName As String) As Object
            Dim item As Object = GetRow(rowHandle)
            If item Is Nothing Then Return Nothing
            Return TypeDescriptor.GetProperties(item).Find(fieldName, True)?.GetValue(item)
        End Function
        Public Function GetListSourceRowCellValue(ByVal listSourceRowIndex As Integer, ByVal fieldName As String) As Object
            ' Here the list source index is the row's position in the filtered and sorted list. In
            ' DevExpress, a list source index is the row's index in the underlying data source,
            ' whatever filter or sort the view has.
            Return GetRowCellValue(listSourceRowIndex, fieldName)
        End Function
        Public Function GetFocusedRowCellValue(ByVal fieldName As String) As Object
            Return GetRowCellValue(FocusedRowHandle, fieldName)
        End Function

        Public Sub SetRowCellValue(ByVal rowHandle As Integer, ByVal fieldName As String, ByVal value As Object)
            Dim item As Object = GetRow(rowHandle)
            If item Is Nothing Then Return
            TypeDescriptor.GetProperties(item).Find(fieldName, True)?.SetValue(item, If(value, DBNull.Value))
            Dim drv = TryCast(item, DataRowView)
            If drv IsNot Nothing AndAlso Not drv.IsNew Then drv.EndEdit()
        End Sub
        Public Sub SetFocusedRowCellValue(ByVal fieldName As String, ByVal value As Object)
            SetRowCellValue(FocusedRowHandle, fieldName, value)
        End Sub

        Private Function Position() As CurrencyManager
            Dim g As DataGridView = GridControl?.Table
            If g Is Nothing OrElse g.DataSource Is Nothing Then Return Nothing
            Return TryCast(g.BindingContext(g.DataSource, g.DataMember), CurrencyManager)
        End Function

        ''' <summary>La riga corrente; GridControl.InvalidRowHandle se la lista è vuota.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property FocusedRowHandle As Integer
            Get
                Dim cm As CurrencyManager = Position()
                Return If(cm Is Nothing OrElse cm.Position < 0, GridControl.InvalidRowHandle, cm.Position)
            End Get
            Set(ByVal value As Integer)
                Dim cm As CurrencyManager = Position()
                If cm IsNot Nothing AndAlso value >= 0 AndAlso value < cm.Count Then cm.Position = value
            End Set
        End Property

        Public Function GetNextVisibleRow(ByVal rowHandle As Integer) As Integer
            Return If(rowHandle >= 0 AndAlso rowHandle + 1 < RowCount, rowHandle + 1, GridControl.InvalidRowHandle)
        End Function
        Public Function GetPrevVisibleRow(ByVal rowHandle As Integer) As Integer
            Return If(rowHandle > 0 AndAlso rowHandle <= RowCount, rowHandle - 1, GridControl.InvalidRowHandle)
        End Function

        ''' <summary>Una riga nuova in fondo alla lista, che diventa la corrente; UpdateCurrentRow la conferma.</summary>
        Public Sub AddNewRow()
            Position()?.AddNew()
        End Sub
        Public Sub UpdateCurrentRow()
            Position()?.EndCurrentEdit()
        End Sub
        Public Sub DeleteRow(ByVal rowHandle As Integer)
            Dim l As IList = ShownList()
            If rowHandle >= 0 AndAlso rowHandle < l.Count Then l.RemoveAt(rowHandle)
        End Sub

        ''' <summary>Il testo mostrato per una cella: formato della colonna, descrizione dell'elenco a immagini, poi CustomColumnDisplayText.</summary>
        Friend Function GetRowCellDisplayText(ByVal rowHandle As Integer, ByVal column As GridColumn) As String
            Return DisplayText(column, rowHandle, GetRowCellValue(rowHandle, column.FieldName))
        End Function

        Private Function DisplayText(ByVal column As GridColumn, ByVal rowHandle As Integer, ByVal value As Object) As String
            Dim text As String = If(TryCast(column.ColumnEdit, RepositoryItemImageComboBox)?.Describe(value), column.DisplayFormat.Format(value))
            Dim e As New CustomColumnDisplayTextEventArgs(column, rowHandle, value, text)
            RaiseEvent CustomColumnDisplayText(Me, e)
            Return e.DisplayText
        End Function

        ''' <summary>Le colonne mostrate, nell'ordine; senza colonne proprie, una per campo della lista.</summary>
        Friend Function VisibleColumns() As List(Of GridColumn)
            If Columns.Count > 0 Then Return Columns.Where(AddressOf IsShown).OrderBy(Function(c) c.VisibleIndex).ToList()
            Dim l As IList = ShownList()
            Return ListBindingHelper.GetListItemProperties(l).Cast(Of PropertyDescriptor)().
                Select(Function(p) New GridColumn With {.FieldName = p.Name, .Caption = p.DisplayName, .VisibleIndex = 0}).ToList()
        End Function

        Protected Overridable Function IsShown(ByVal column As GridColumn) As Boolean
            Return column.Visible
        End Function

        ''' <summary>Scrive in CSV (separatore di elenco della cultura corrente) le intestazioni e le righe mostrate, come testi mostrati.</summary>
        Public Sub ExportToCsv(ByVal filePath As String)
            Dim cols = VisibleColumns().Where(Function(c) c.Buttons Is Nothing).ToList()
            Dim sep As String = CultureInfo.CurrentCulture.TextInfo.ListSeparator
            Dim quote = Function(s As String) If(s.IndexOfAny((sep & """" & vbCrLf).ToCharArray()) >= 0, """" & s.Replace("""", """""") & """", s)
            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine(String.Join(sep, cols.Select(Function(c) quote(c.HeaderText))))
            For r As Integer = 0 To RowCount - 1
                Dim row As Integer = r
                sb.AppendLine(String.Join(sep, cols.Select(Function(c) quote(If(GetRowCellDisplayText(row, c), "")))))
            Next
            IO.File.WriteAllText(filePath, sb.ToString(), System.Text.Encoding.UTF8)
        End Sub

        ''' <summary>Il piede: i riepiloghi delle colonne (conteggio, somma, o CustomSummaryCalculate).</summary>
        Friend Function FooterText() As String
            Dim parts As New List(Of String)
            For Each c As GridColumn In VisibleColumns()
                For Each s As GridSummaryItem In c.Summary
                    Dim values = Enumerable.Range(0, RowCount).Select(Function(i) GetRowCellValue(i, If(s.FieldName <> "", s.FieldName, c.FieldName))).ToList()
                    Dim nums = Function() values.Where(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v)).Select(Function(v) Convert.ToDecimal(v)).DefaultIfEmpty().ToList()
                    Dim total As Object = Nothing
                    Select Case s.SummaryType
                        Case SummaryItemType.Count : total = values.Count
                        Case SummaryItemType.Sum : total = nums().Sum()
                        Case SummaryItemType.Custom
                            Dim e As New CustomSummaryEventArgs With {.SummaryProcess = CustomSummaryProcess.Start}
                            RaiseEvent CustomSummaryCalculate(Me, e)
                            e.SummaryProcess = CustomSummaryProcess.Calculate
                            For i As Integer = 0 To values.Count - 1
                                e.FieldValue = values(i)
                                RaiseEvent CustomSummaryCalculate(Me, e)
                            Next
                            e.SummaryProcess = CustomSummaryProcess.Finalize
                            RaiseEvent CustomSummaryCalculate(Me, e)
                            total = e.TotalValue
                        ' Here the Average, Min and Max summary types give no footer text.
                        ' DevExpress computes those types over the column's values.
                        Case Else : Continue For
                    End Select
                    parts.Add(String.Format(CultureInfo.CurrentCulture, If(s.DisplayFormat <> "", s.DisplayFormat, "{0}"), total))
                Next
            Next
            Return String.Join("    ", parts)
        End Function

        ''' <summary>Larghezza delle colonne secondo il contenuto.</summary>
        Public Sub BestFitColumns()
            GridControl?.Table.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Public Sub BeginUpdate()
            GridControl?.Table.SuspendLayout()
        End Sub
        ''' <summary>Riprende il disegno e riapplica filtro, ordinamento e piede; le colonne già fatte restano (rifarle toglierebbe la cella corrente a un clic in corso).</summary>
        Public Sub EndUpdate()
            GridControl?.Table.ResumeLayout()
            If GridControl?.Table.DataSource IsNot Nothing Then SyncColumns()
        End Sub

        Friend Sub InvalidateColumns()
            _columnsBuilt = False
            If GridControl?.Table.DataSource IsNot Nothing Then SyncColumns()
        End Sub

        ''' <summary>Dopo ogni legatura: colonne della vista, filtro, ordinamento e piede.</summary>
        Friend Sub SyncColumns()
            Dim g As DataGridView = GridControl?.Table
            If g Is Nothing Then Return
            ApplyListView()
            If Columns.Count > 0 AndAlso Not _columnsBuilt Then
                _columnsBuilt = True
                g.AutoGenerateColumns = False
                g.Columns.Clear()
                For Each c As GridColumn In VisibleColumns()
                    Dim dc As DataGridViewColumn
                    Dim buttons = c.Buttons
                    If buttons IsNot Nothing Then
                        dc = New DataGridViewButtonColumn With {.Text = If(buttons.Buttons.FirstOrDefault()?.Caption, c.HeaderText), .UseColumnTextForButtonValue = True}
                    ElseIf TypeOf c.ColumnEdit Is RepositoryItemCheckEdit Then
                        dc = New DataGridViewCheckBoxColumn With {.DataPropertyName = c.FieldName}
                    Else
                        dc = New DataGridViewTextBoxColumn With {.DataPropertyName = c.FieldName}
                    End If
                    dc.HeaderText = c.HeaderText
                    If Not c.OptionsColumn.AllowEdit OrElse c.OptionsColumn.ReadOnly Then dc.ReadOnly = True
                    If c.FieldName = "" Then dc.SortMode = DataGridViewColumnSortMode.NotSortable
                    dc.Name = If(c.Name <> "", c.Name, c.FieldName)
                    dc.Tag = c
                    g.Columns.Add(dc)
                Next
            End If
            Dim gv = TryCast(Me, Grid.GridView)
            If gv IsNot Nothing AndAlso gv.OptionsView.ShowFooter Then
                If _footer Is Nothing Then
                    _footer = New Label With {.Dock = DockStyle.Bottom, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft}
                    GridControl.Controls.Add(_footer)
                End If
                _footer.Text = FooterText()
            End If
        End Sub

        Friend Sub FormatCell(ByVal e As DataGridViewCellFormattingEventArgs)
            Dim g As DataGridView = GridControl.Table
            Dim c = TryCast(g.Columns(e.ColumnIndex).Tag, GridColumn)
            If c Is Nothing OrElse Not TypeOf g.Columns(e.ColumnIndex) Is DataGridViewTextBoxColumn OrElse e.RowIndex < 0 Then Return
            Try
                e.Value = DisplayText(c, e.RowIndex, e.Value)
                e.FormattingApplied = True
            Catch ex As Exception
                ' Un gestore che non sa mostrare il valore lascia il testo grezzo
            End Try
        End Sub

        ' Il clic su un pulsante di cella rende corrente la riga e solleva ButtonClick del suo editor
        Friend Sub ClickCell(ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim c = TryCast(GridControl.Table.Columns(e.ColumnIndex).Tag, GridColumn)
            Dim buttons = c?.Buttons
            If buttons Is Nothing Then Return
            FocusedRowHandle = e.RowIndex
            buttons.PerformClick(Me, New XtraEditors.Controls.EditorButton())
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Partial Public Class GridOptionsView
        Public Property ShowFooter As Boolean
        Public Property ShowGroupedColumns As Boolean
        Public Property ShowFilterPanelMode As Base.ShowFilterPanelMode
        Public Property AllowHotTrackFields As Boolean = True
        Public Property ShowCardBorderIfCaptionHidden As Boolean = True
        Public Property ShowCardCaption As Boolean = True
        Public Property ShowCardExpandButton As Boolean = True
        Public Property ShowCardLines As Boolean = True
        Public Property ShowFieldHints As Boolean = True
        Public Property ShowHeaderPanel As Boolean = True
        Public Property ViewMode As Layout.LayoutViewMode
    End Class

    Partial Public Class GridOptionsBehavior
        Public Property AllowRuntimeCustomization As Boolean = True
        Public Property KeepFocusedRowOnUpdate As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property ScrollVisibility As Base.ScrollVisibility
    End Class

    Partial Public Class GridOptionsSelection
        Public Property UseIndicatorForSelection As Boolean = True
    End Class

    Partial Public Class GridView
        Public ReadOnly Property GroupSummary As New List(Of GridSummaryItem)
        Public Property RowHeight As Integer = -1
        Public Property LevelIndent As Integer = -1
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Layout
    Public Enum LayoutViewMode
        MultiRow
        MultiColumn
    End Enum

    Public Class LayoutViewField
        Inherits XtraLayout.BaseLayoutItem
        Public Property EditorPreferredWidth As Integer
        Public Property Image As Image
        Public Property ImageAlignment As ContentAlignment
    End Class

    Public Class LayoutViewCard
        Inherits XtraLayout.BaseLayoutItem
        Public Property CaptionImageIndex As Integer = -1
        Public Property ExpandButtonLocation As GroupElementLocation
        Public Property GroupBordersVisible As Boolean = True
        Public ReadOnly Property Items As New List(Of XtraLayout.BaseLayoutItem)
        Public ReadOnly Property OptionsItemText As New ViewOptions
    End Class

    ''' <summary>Vista a schede: qui mostra le sue righe come la griglia, una riga per scheda.</summary>
    Public Class LayoutView
        Inherits ColumnView
        Public ReadOnly Property OptionsView As New Grid.GridOptionsView
        Public ReadOnly Property OptionsBehavior As New Grid.GridOptionsBehavior
        Public ReadOnly Property HiddenItems As New List(Of XtraLayout.BaseLayoutItem)
        Public Property TemplateCard As LayoutViewCard
        Public Property CardHorzInterval As Integer
        Public Property CardVertInterval As Integer
        Public Property CardMinSize As Size

        Protected Friend Overrides Sub ApplyOptions()
            ' In DevExpress, LayoutView draws each row as a card from TemplateCard. Here the card,
            ' interval and size properties are only held, and the rows stay in the same table as a
            ' grid view. Only Editable and ReadOnly take effect, by locking the whole table.
            If GridControl IsNot Nothing Then GridControl.Table.ReadOnly = Not OptionsBehavior.Editable OrElse OptionsBehavior.ReadOnly
        End Sub

        ' Nelle schede ogni colonna ha il suo campo, mostrato se non è fra gli elementi nascosti
        Protected Overrides Function IsShown(ByVal column As GridColumn) As Boolean
            Dim field = TryCast(column, LayoutViewColumn)?.LayoutViewField
            Return field Is Nothing OrElse Not HiddenItems.Contains(field)
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraLayout
    Public Enum TextAlignModeItem
        AutoSize
    End Enum

    Public Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property CustomizationFormText As String = ""
        Public Property Location As Point
        Public Property Size As Size
        Public Property Padding As Utils.Padding
        Public Property Spacing As Utils.Padding
        Public Property TextAlignMode As TextAlignModeItem
        Public Property TextLocation As DevExpress.Utils.Locations
        Public Property TextSize As Size
        Public Property TextToControlDistance As Integer
        Public Property TextVisible As Boolean = True
        Private Sub BeginInitImpl() Implements ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInitImpl() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraLayout.Utils
    ''' <summary>Margini di un elemento del layout, solo tenuti.</summary>
    Public Structure Padding
        Private ReadOnly _sides As Integer()
        ''' <summary>
        ''' Keeps the four sides in DevExpress order (left, right, top, bottom) but exposes none of
        ''' them. The DevExpress Padding has readable Left, Right, Top and Bottom properties.
        ''' </summary>
        Public Sub New(ByVal left As Integer, ByVal right As Integer, ByVal top As Integer, ByVal bottom As Integer)
            _sides = {left, right, top, bottom}
        End Sub
    End Structure
End Namespace
