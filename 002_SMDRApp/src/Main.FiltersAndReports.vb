' Filters, formats and prints the call list shown in GridView1. The date editors only raise the
' _startDateChanged and _endDateChanged flags. gridUpdateHeaderFilters consumes those flags,
' copies the dates into _startDate and _endDate, and calls UpdateFilters when either changed. It
' then ANDs the call-direction, call-category, dialled-number and extension criteria into the
' grid's ActiveFilterCriteria. resetDates restores the default editor values and reapplies the
' filter. getDataSetForReport copies the rows left visible by that filter into a fresh dataset for
' the statistics report, while the detail button prints the grid itself.
Imports System
Imports System.Drawing
Imports System.Drawing.Text
Imports System.IO
Imports System.IO.Ports
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces raw cell values with readable text for three columns. Category codes -1 to 4 become
    ''' labels, a positive TR becomes "SI", and seconds become hours:minutes:seconds. Any other
    ''' value keeps the grid's default text.
    ''' </summary>
    Private Sub gridView_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        Dim view As ColumnView = TryCast(sender, ColumnView)
        If e.Column.Caption = "Tipo Chiamata" Then
            ' Integer.MinValue marks a display request with no data-source row behind it, so the
            ' Type2 lookup is skipped for it.
            If e.ListSourceRowIndex <> Integer.MinValue Then
                Dim _sorgente As Integer = CInt(view.GetListSourceRowCellValue(e.ListSourceRowIndex, "Type2"))

                Select Case _sorgente
                    Case -1
                        e.DisplayText = "Sconosciuta"
                    Case 0
                        e.DisplayText = "Urbana"
                    Case 1
                        e.DisplayText = "Interurbana"
                    Case 2
                        e.DisplayText = "Internazionale"
                    Case 3
                        e.DisplayText = "Cellulare"
                    Case 4
                        e.DisplayText = "Altro"
                End Select

            End If
        End If

        If e.Column.Caption = "Trasferita" Then
            If e.ListSourceRowIndex <> Integer.MinValue Then
                Dim _sorgente As Integer = CInt(view.GetListSourceRowCellValue(e.ListSourceRowIndex, "TR"))
                ' A TR of zero or less leaves the default display text unchanged.
                If _sorgente > 0 Then
                    e.DisplayText = "SI"
                End If
            End If
        End If

        If e.Column.Caption = "Durata" Then
            ' Days are folded into the hour field so long calls do not wrap: 90061 seconds is 1
            ' day 1:01:01 and is shown as "25:01:01".
            Dim _ts As TimeSpan = TimeSpan.FromSeconds(Convert.ToInt32(e.Value.ToString()))
            ' using days
            e.DisplayText = String.Format("{0:D2}:{1:D2}:{2:D2}", _ts.Days * 24 + _ts.Hours, _ts.Minutes, _ts.Seconds)
        End If
    End Sub

    ''' <summary>
    ''' Toggles the top filter bar state and swaps the button glyph between images 0 and 1.
    ''' UpdateFilters runs only on the transition to visible.
    ''' </summary>
    Private Sub butAggiornaChiamate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles butAggiornaChiamate.ItemClick
        If isTopFilterBarVisible Then
            butAggiornaChiamate.Glyph = updateCallsIconCollection.Images(0)
            isTopFilterBarVisible = False
        Else
            butAggiornaChiamate.Glyph = updateCallsIconCollection.Images(1)
            UpdateFilters()
            isTopFilterBarVisible = True
        End If
    End Sub

    Private Sub butApplicaFiltro_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles butApplicaFiltro.ItemClick
        Cursor = Cursors.WaitCursor
        gridUpdateHeaderFilters()
        butRimuoviFiltro.Enabled = True
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' resetDates already ends by calling gridUpdateHeaderFilters. This second pass finds the date
    ''' flags cleared, so it only rebuilds the criteria.
    ''' </summary>
    Private Sub gridFilterReset_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles butRimuoviFiltro.ItemClick
        Cursor = Cursors.WaitCursor
        resetDates()
        gridUpdateHeaderFilters()
        butRimuoviFiltro.Enabled = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the grid filter in two phases. It first commits pending date edits and refreshes data
    ''' through UpdateFilters. It then rebuilds the whole criteria tree from the current editor
    ''' states, so it can be called repeatedly with the same result.
    ''' </summary>
    Private Sub gridUpdateHeaderFilters()
        Dim _updateFilter As Boolean = False

        If _startDateChanged Then
            ' As for the end date, both an empty and a Nothing start date clear _startDate.
            If CStr(dataDa.EditValue) <> String.Empty Then
                _startDate = CDate(dataDa.EditValue)
            Else
                _startDate = Nothing
            End If

            _startDateChanged = False
            _updateFilter = True
        End If

        If _endDateChanged Then
            If CStr(DataA.EditValue) <> String.Empty Then
                _endDate = CDate(DataA.EditValue)
            Else
                _endDate = Nothing
            End If
            _endDateChanged = False
            _updateFilter = True
        End If

        ' UpdateFilters is called only when at least one date editor changed since the previous
        ' pass.
        If _updateFilter Then
            UpdateFilters()
        End If

        Dim _Group As CriteriaOperator = Nothing
        Dim _DialNumberCriteria As CriteriaOperator = Nothing
        Dim _ExtCriteria As CriteriaOperator = Nothing

        Dim _fltI As CriteriaOperator = Nothing
        Dim _fltU As CriteriaOperator = Nothing
        Dim _fltL As CriteriaOperator = Nothing
        Dim _fltU2 As CriteriaOperator = Nothing
        Dim _fltX As CriteriaOperator = Nothing

        ' Type1 codes used here: 1 incoming, 2 outgoing, 3 lost. Code 0 is counted as internal in
        ' the report but has no checkbox of its own.
        If CBool(checkEntranti.EditValue) Then
            _fltI = New BinaryOperator("Type1", 1, BinaryOperatorType.Equal)
        End If

        If CBool(checkUscenti.EditValue) Then
            _fltU = New BinaryOperator("Type1", 2, BinaryOperatorType.Equal)
        End If

        If CBool(checkPerse.EditValue) Then
            _fltL = New BinaryOperator("Type1", 3, BinaryOperatorType.Equal)
        End If

        ' CriteriaOperator.Or skips Nothing operands, so unchecked boxes add nothing. With all
        ' three unchecked, _Group is Nothing and places no restriction on Type1.
        _Group = CriteriaOperator.Or(New CriteriaOperator() {_fltI, _fltU, _fltL})

        Dim _fltC1 As CriteriaOperator = Nothing
        Dim _fltC2 As CriteriaOperator = Nothing
        Dim _fltC3 As CriteriaOperator = Nothing
        Dim _fltC4 As CriteriaOperator = Nothing
        Dim _fltC5 As CriteriaOperator = Nothing


        ' Type2 codes follow the same mapping used for the "Tipo Chiamata" display text.
        If CBool(checkSconosciute.EditValue) Then
            _fltC1 = New BinaryOperator("Type2", -1, BinaryOperatorType.Equal)
        End If
        If CBool(checkUrbane.EditValue) Then
            _fltC2 = New BinaryOperator("Type2", 0, BinaryOperatorType.Equal)
        End If
        If CBool(checkInterurbane.EditValue) Then
            _fltC3 = New BinaryOperator("Type2", 1, BinaryOperatorType.Equal)
        End If
        If CBool(checkInternazionali.EditValue) Then
            _fltC4 = New BinaryOperator("Type2", 2, BinaryOperatorType.Equal)
        End If
        If CBool(checkCellulari.EditValue) Then
            _fltC5 = New BinaryOperator("Type2", 3, BinaryOperatorType.Equal)
        End If
        If CBool(checkAltre.EditValue) Then
            _fltX = New BinaryOperator("Type2", 4, BinaryOperatorType.Equal)
        End If
        ' Same Or rule as _Group: only checked categories contribute. With none checked there is
        ' no category restriction.
        _fltU2 = CriteriaOperator.Or(New CriteriaOperator() {_fltC1, _fltC2, _fltC3, _fltC4, _fltC5, _fltX})

        If Not txtRicercaNumero.EditValue Is Nothing Then
            ' Wrapping the text in % on both sides makes a substring match, so "123" matches
            ' "0212345".
            _DialNumberCriteria = New BinaryOperator("DialNumber", "%" & txtRicercaNumero.EditValue & "%", BinaryOperatorType.Like)
        End If


        Dim _arrCriteria() As CriteriaOperator = Nothing

        ' The array grows one slot per checked extension, yielding one Ext equality per checked
        ' item.
        For Each elem As String In RepositoryItemCheckedComboBoxEdit1.Items.GetCheckedValues()
            If _arrCriteria Is Nothing Then
                ReDim _arrCriteria(0)
            Else
                ReDim Preserve _arrCriteria(_arrCriteria.Length)
            End If

            _arrCriteria(_arrCriteria.Length - 1) = New BinaryOperator("Ext", elem, BinaryOperatorType.Equal)
        Next

        ' When every extension is checked, a match on an empty Ext is appended so calls with no
        ' extension stay visible. Items.Count > 0 plus all items checked guarantees the loop above
        ' created the array before it is extended here.
        If RepositoryItemCheckedComboBoxEdit1.Items.Count > 0 AndAlso RepositoryItemCheckedComboBoxEdit1.Items.Count = RepositoryItemCheckedComboBoxEdit1.Items.GetCheckedValues().Count Then
            ReDim Preserve _arrCriteria(_arrCriteria.Length)
            _arrCriteria(_arrCriteria.Length - 1) = New BinaryOperator("Ext", "", BinaryOperatorType.Equal)
        End If

        _ExtCriteria = CriteriaOperator.Or(_arrCriteria)

        ' Clearing the filter first makes the grid drop the old criteria before the new tree is
        ' assigned.
        GridView1.ActiveFilterCriteria = Nothing
        ' Nothing operands are again skipped by CriteriaOperator.And, so each absent part imposes
        ' no condition.
        GridView1.ActiveFilterCriteria = CriteriaOperator.And(New CriteriaOperator() {_Group, _fltU2, _DialNumberCriteria, _ExtCriteria})
    End Sub

    ''' <summary>
    ''' Restores the default filter. A stored end date is cleared, and the start date is set to
    ''' today at 00:00 unless it already equals today. Every type checkbox is checked, the number
    ''' search is emptied, and every extension is re-checked. Each date change raises its flag so
    ''' the closing gridUpdateHeaderFilters commits it.
    ''' </summary>
    Private Sub resetDates()
        If Not _endDate Is Nothing Then
            DataA.EditValue = String.Empty
            _endDateChanged = True
        End If

        If Not _startDate Is Nothing Then
            If DateTime.Now.ToShortDateString() <> _startDate Then
                dataDa.EditValue = DateTime.Now.ToShortDateString() & " 00:00"
                _startDateChanged = True
            End If
        Else
            dataDa.EditValue = DateTime.Now.ToShortDateString() & " 00:00"
            _startDateChanged = True
        End If

        checkEntranti.EditValue = True
        checkUscenti.EditValue = True
        checkPerse.EditValue = True
        checkSconosciute.EditValue = True
        checkUrbane.EditValue = True
        checkInterurbane.EditValue = True
        checkInternazionali.EditValue = True
        checkCellulari.EditValue = True
        checkAltre.EditValue = True
        txtRicercaNumero.EditValue = Nothing
        listRicercaInterno.EditValue = Nothing
        ' The editor text is rebuilt as a comma list of every extension, e.g. items 101 and 102
        ' give "101, 102, ".
        listRicercaInterno.EditValue = ""

        For Each elem As CheckedListBoxItem In RepositoryItemCheckedComboBoxEdit1.Items
            elem.CheckState = CheckState.Checked
            listRicercaInterno.EditValue = listRicercaInterno.EditValue & CType(elem, ListBoxItem).Value.ToString & ", "
        Next

        ' Strips the trailing ", ", turning "101, 102, " into "101, 102". An empty list is left
        ' unchanged.
        If listRicercaInterno.EditValue.ToString.Length > 1 Then
            listRicercaInterno.EditValue = listRicercaInterno.EditValue.ToString.Substring(0, listRicercaInterno.EditValue.ToString.Length - 2)
        End If

        ' Applies the restored values at once, consuming the flags set above.
        gridUpdateHeaderFilters()
    End Sub

    ''' <summary>
    ''' Walks the grid's visible rows in display order. Each row is located by ID in BindingSource1
    ''' and copied into a new databaseDataSet, so the report sees exactly the filtered set. With
    ''' _reportAnalisi it also adds per-category count tables. Rows whose ID is not found are
    ''' skipped.
    ''' </summary>
    Public Function getDataSetForReport(gridView As GridView, Optional _reportAnalisi As Boolean = False) As databaseDataSet

        Dim dataSetToPrint As New databaseDataSet
        Dim i As Integer = 0

        For i = 0 To gridView.RowCount - 1
            Dim _row As databaseDataSet.CallsRow
            If BindingSource1.Find("ID", gridView.GetRowCellValue(i, "ID")) <> -1 Then
                ' The position returned by BindingSource1.Find is used directly as an index into
                ' DatabaseDataSet.Calls.Rows, so both must list rows in the same order.
                _row = CType(DatabaseDataSet.Calls.Rows(BindingSource1.Find("ID", gridView.GetRowCellValue(i, "ID"))), databaseDataSet.CallsRow)
                ' An import failure shows the message and the loop continues with the next row, so
                ' the report may hold fewer rows than the grid.
                Try
                    dataSetToPrint.Calls.ImportRow(_row)
                Catch ex As Exception
                    MessageBox.Show(ex.Message())
                End Try
            End If
        Next

        ' The counts come from the grid, not from the copied dataset, so they cover every visible
        ' row even if an import failed.
        If _reportAnalisi Then

            Dim _interne As Integer
            Dim _entranti As Integer
            Dim _uscenti As Integer
            Dim _perse As Integer

            _interne = 0
            _entranti = 0
            _uscenti = 0
            _perse = 0

            ' Values outside 0 to 3 fall through the Select and are not counted in any
            ' TipoChiamate row.
            For id As Integer = 0 To gridView.RowCount - 1
                Select Case gridView.GetRowCellValue(id, "Type1")
                    Case 0
                        _interne = _interne + 1
                    Case 1
                        _entranti = _entranti + 1
                    Case 2
                        _uscenti = _uscenti + 1
                    Case 3
                        _perse = _perse + 1
                End Select
            Next

            Dim _trow As databaseDataSet.TipoChiamateRow

            ' The four TipoChiamate rows are always added in this fixed order, including zero
            ' counts. A filter that hides all lost calls still yields a "Perse" row with quantita
            ' 0.
            _trow = dataSetToPrint.TipoChiamate.NewTipoChiamateRow
            _trow.tipo = "Interne"
            _trow.quantita = _interne
            dataSetToPrint.TipoChiamate.AddTipoChiamateRow(_trow)

            _trow = dataSetToPrint.TipoChiamate.NewTipoChiamateRow
            _trow.tipo = "Entranti"
            _trow.quantita = _entranti
            dataSetToPrint.TipoChiamate.AddTipoChiamateRow(_trow)

            _trow = dataSetToPrint.TipoChiamate.NewTipoChiamateRow
            _trow.tipo = "Uscenti"
            _trow.quantita = _uscenti
            dataSetToPrint.TipoChiamate.AddTipoChiamateRow(_trow)

            _trow = dataSetToPrint.TipoChiamate.NewTipoChiamateRow
            _trow.tipo = "Perse"
            _trow.quantita = _perse
            dataSetToPrint.TipoChiamate.AddTipoChiamateRow(_trow)

            Dim _sconosciute As Integer = 0
            Dim _urbane As Integer = 0
            Dim _interurbane As Integer = 0
            Dim _internazionali As Integer = 0
            Dim _cellulari As Integer = 0
            Dim _altro As Integer = 0

            ' Same counting for Type2, with six categories. Codes outside -1 to 4 are not counted.
            For id As Integer = 0 To gridView.RowCount - 1
                Select Case gridView.GetRowCellValue(id, "Type2")
                    Case -1
                        _sconosciute = _sconosciute + 1
                    Case 0
                        _urbane = _urbane + 1
                    Case 1
                        _interurbane = _interurbane + 1
                    Case 2
                        _internazionali = _internazionali + 1
                    Case 3
                        _cellulari = _cellulari + 1
                    Case 4
                        _altro = _altro + 1


                End Select

            Next

            Dim _T2row As databaseDataSet.TipoChiamate2Row

            ' Six TipoChiamate2 rows are always added, labelled as in the grid's category display
            ' text.
            _T2row = dataSetToPrint.TipoChiamate2.NewTipoChiamate2Row
            _T2row.tipo = "Sconosciuta"
            _T2row.quantita = _sconosciute
            dataSetToPrint.TipoChiamate2.AddTipoChiamate2Row(_T2row)

            _T2row = dataSetToPrint.TipoChiamate2.NewTipoChiamate2Row
            _T2row.tipo = "Urbana"
            _T2row.quantita = _urbane
            dataSetToPrint.TipoChiamate2.AddTipoChiamate2Row(_T2row)

            _T2row = dataSetToPrint.TipoChiamate2.NewTipoChiamate2Row
            _T2row.tipo = "Interurbana"
            _T2row.quantita = _interurbane
            dataSetToPrint.TipoChiamate2.AddTipoChiamate2Row(_T2row)

            _T2row = dataSetToPrint.TipoChiamate2.NewTipoChiamate2Row
            _T2row.tipo = "Internazionale"
            _T2row.quantita = _internazionali
            dataSetToPrint.TipoChiamate2.AddTipoChiamate2Row(_T2row)

            _T2row = dataSetToPrint.TipoChiamate2.NewTipoChiamate2Row
            _T2row.tipo = "Cellulare"
            _T2row.quantita = _cellulari
            dataSetToPrint.TipoChiamate2.AddTipoChiamate2Row(_T2row)

            _T2row = dataSetToPrint.TipoChiamate2.NewTipoChiamate2Row
            _T2row.tipo = "Altro"
            _T2row.quantita = _altro
            dataSetToPrint.TipoChiamate2.AddTipoChiamate2Row(_T2row)

        End If

        Return dataSetToPrint

    End Function

    ''' <summary>
    ''' Prints the grid as shown, with its current filter, in landscape. Each click builds a new
    ''' PrintingSystem and link, so the header and footer handlers are attached to that new link
    ''' only. Margins are in hundredths of an inch: 20 left and right, 80 top, 60 bottom.
    ''' </summary>
    Private Sub btnPrintGrid_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDettaglioChiamate.ItemClick
        reportLink = New PrintableComponentLink(New PrintingSystem())
        reportLink.Component = Grid1
        GridView1.LevelIndent = 1

        reportLink.Landscape = True
        reportLink.Margins = New System.Drawing.Printing.Margins(20, 20, 80, 60)

        ' The print footer uses a bold font with no trimming, so footer totals are printed whole.
        GridView1.AppearancePrint.FooterPanel.Font = New Font("Arial", 10, FontStyle.Bold)
        GridView1.AppearancePrint.FooterPanel.TextOptions.Trimming = DevExpress.Utils.Trimming.None

        AddHandler reportLink.CreateMarginalHeaderArea, AddressOf reportLink_CreateMarginalHeaderArea
        AddHandler reportLink.CreateMarginalFooterArea, AddressOf reportLink_CreateMarginalFooterArea

        reportLink.CreateDocument()

        reportLink.ShowPreview()
    End Sub

    ''' <summary>
    ''' Loads the statistics layout and binds it to the filtered rows plus the count tables. Any
    ''' load or preview error is shown in a message box, and the cursor is restored in Finally on
    ''' both paths.
    ''' </summary>
    Private Sub showReportCallAnalysis_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnGraficoDistribuzionechiamate.ItemClick
        Try
            Cursor = Cursors.WaitCursor
            Dim _reportPath As String = Application.StartupPath & "\Reports\ReportStatistiche.repx"

            ' A layout under Reports\Custom takes priority over the default file of the same name.
            If File.Exists(Application.StartupPath & "\Reports\Custom\ReportStatistiche.repx") Then
                _reportPath = Application.StartupPath & "\Reports\Custom\ReportStatistiche.repx"
            End If

            Dim _xtrReport As XtraReport = XtraReport.FromFile(_reportPath, True)

            _xtrReport.DataSource = getDataSetForReport(GridView1, True)

            Using m As New ReportPrintTool(_xtrReport)
                m.ShowRibbonPreviewDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Records whether the start date differs from the stored _startDate; gridUpdateHeaderFilters
    ''' reads and clears the flag. Clearing the editor counts as a change only when a start date was
    ''' stored. A text equal to the stored date raises no flag.
    ''' </summary>
    Private Sub dataDa_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dataDa.EditValueChanged
        If Not dataDa.EditValue Is Nothing Then
            If Not _startDate Is Nothing Then
                If CStr(dataDa.EditValue) = String.Empty Then
                    _startDateChanged = True
                Else
                    If CDate(dataDa.EditValue) <> _startDate Then
                        _startDateChanged = True
                    End If
                End If
            Else
                _startDateChanged = True
            End If

            ' Both editors must hold text before the comparison. The message only warns: the dates
            ' are still applied, and the filter then matches no calls.
            If Not CStr(dataDa.EditValue) = String.Empty And Not CStr(DataA.EditValue) = String.Empty Then
                If CDate(dataDa.EditValue) > CDate(DataA.EditValue) Then
                    MessageBox.Show("Attenzione, la data di inizio ricerca è posteriore alla data di fine ricerca. Non verrà filtrata alcuna chiamata.", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        Else
            ' A Nothing value clears the start date only if one was stored; otherwise the flag is
            ' left untouched.
            If Not _startDate Is Nothing Then
                _startDateChanged = True
            End If
        End If
    End Sub
End Class
