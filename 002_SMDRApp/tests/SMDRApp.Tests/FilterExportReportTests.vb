Imports Xunit

''' <summary>
''' Filtri, esportazione CSV, stampa e statistiche dalla finestra del client. Ogni test scrive le sue
''' chiamate con un prefisso di numero proprio, che il filtro per numero separa da quelle degli altri test.
''' </summary>
Public Class FilterExportReportTests
    Private Shared ReadOnly Day As New Date(2024, 3, 5)
    Private Shared _seeds As Integer

    ''' <summary>Chiamate (interno, Type1, Type2) del giorno Day (a un minuto l'una dall'altra, o ai giorni dati); ritorna il prefisso.</summary>
    Private Shared Function Seed(calls As (ext As String, t1 As Integer, t2 As Integer)(), Optional days As Integer() = Nothing) As String
        _seeds += 1
        Dim prefix As String = "T" & _seeds & "-"
        For i As Integer = 0 To calls.Length - 1
            ServiceFixture.AddCall(calls(i).ext, prefix & i, calls(i).t1, calls(i).t2, Day.AddDays(If(days, {}).ElementAtOrDefault(i)).AddMinutes(i))
        Next
        Return prefix
    End Function

    Private Shared Function Open() As Main
        ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml())
        Dim m As New Main()
        m.Show()
        Assert.True(DialogDriver.Pump(Function() m.dataDa.EditValue IsNot Nothing))
        Return m
    End Function

    ''' <summary>Date e numero nel ribbon, le altre scelte di set, poi "Applica filtro".</summary>
    Private Shared Sub Apply(m As Main, prefix As String, Optional set1 As Action = Nothing, Optional from As Date? = Nothing, Optional until As Date? = Nothing)
        m.DataA.EditValue = Nothing
        m.dataDa.EditValue = If(from, Day)
        m.DataA.EditValue = If(until, Day.AddDays(1))
        m.txtRicercaNumero.EditValue = prefix
        set1?.Invoke()
        m.butApplicaFiltro.PerformClick()
    End Sub

    ''' <summary>Le righe mostrate come "interno/Type1/Type2 numero", dalla più recente.</summary>
    Private Shared Function Rows(m As Main) As String()
        Return Enumerable.Range(0, m.GridView1.RowCount).Select(Function(i) String.Join("/", {"Ext", "Type1", "Type2"}.Select(Function(c) m.GridView1.GetRowCellValue(i, c))) & " " & CStr(m.GridView1.GetRowCellValue(i, "DialNumber"))).ToArray()
    End Function

    Private Shared Sub Tick(m As Main, ext As String, ticked As Boolean)
        m.RepositoryItemCheckedComboBoxEdit1.Items.Single(Function(i) CStr(i.Value) = ext).CheckState = If(ticked, CheckState.Checked, CheckState.Unchecked)
    End Sub

    Private Shared Sub Checks(value As Boolean, ParamArray items As DevExpress.XtraBars.BarEditItem())
        For Each it In items
            it.EditValue = value
        Next
    End Sub

    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>Date, direzione, tipo, numero e interni scelgono le righe; "Rimuovi filtro" torna a oggi con tutto spuntato.</summary>
    <Fact>
    Public Sub FiltersPickTheRowsAndResetGoesBackToToday()
        Dim p = Seed({("501", 1, 0), ("501", 2, 3), ("502", 2, 2), ("502", 3, 1), ("501", 3, 2), ("", 3, 0)})
        Using d As New DialogDriver(), m = Open()
            Apply(m, p, Sub()
                            Checks(False, m.checkPerse, m.checkInternazionali)
                            Tick(m, "502", False)
                        End Sub)
            Assert.Equal({$"501/2/3 {p}1", $"501/1/0 {p}0"}, Rows(m))
            m.butRimuoviFiltro.PerformClick()
            Assert.False(m.butRimuoviFiltro.Enabled)
            Assert.Equal({Date.Today.ToString(), ""}, {CDate(m.dataDa.EditValue).ToString(), CStr(m.DataA.EditValue)})
            Assert.True(m.RepositoryItemCheckedComboBoxEdit1.Items.All(Function(i) i.CheckState = CheckState.Checked))
            Assert.True(Enumerable.Range(0, m.GridView1.RowCount).All(Function(i) CDate(m.GridView1.GetRowCellValue(i, "DateTime")) >= Date.Today))
        End Using
    End Sub

    ''' <summary>Le righe mostrate, come testi mostrati, nel file scelto nella finestra di salvataggio.</summary>
    <Fact>
    Public Sub CsvExportWritesTheVisibleRowsToTheChosenFile()
        Dim p = Seed({("511", 1, 0), ("511", 2, 4), ("512", 3, 3)})
        Dim csv As String = ServiceFixture.Dir & "calls" & p & ".csv"
        Using m = Open()
            Apply(m, p, Sub() Checks(False, m.checkPerse))
            Using d As New DialogDriver(Sub(f)
                                            All(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = csv
                                            CType(f.AcceptButton, Button).PerformClick()
                                        End Sub)
                m.butExportCsv.PerformClick()
                Assert.Equal("MessageBox", d.Forms.Last())
            End Using
            Assert.Equal({"Data e ora;CO;ACC Code;Direzione;Tipo Chiamata;Numero Telefonico;Interno;Durata;Costo;Trasferita",
                          $"05/03/2024 00:01;01;;Uscente;Altro;{p}1;511;00:01:05;0,15;", $"05/03/2024 00:00;01;;Entrante;Urbana;{p}0;511;00:01:05;0,15;"}, File.ReadAllLines(csv))
            ' Annullata la finestra, nessun file (nemmeno quello dell'esportazione precedente)
            File.Delete(csv)
            Using d As New DialogDriver(Sub(f) CType(f.CancelButton, Button).PerformClick())
                m.butExportCsv.PerformClick()
                Assert.DoesNotContain("MessageBox", d.Forms)
            End Using
            Assert.False(File.Exists(csv))
        End Using
    End Sub

    ''' <summary>I conteggi per direzione e per tipo delle righe mostrate, le stesse chiamate, e la stampa della griglia.</summary>
    <Fact>
    Public Sub StatisticsCountTheVisibleCallsAndGridPrintShowsThem()
        Dim p = Seed({("521", 1, 0), ("521", 1, 3), ("522", 2, 3), ("522", 3, -1), ("522", 0, 4), ("523", 2, 1)})
        Using d As New DialogDriver(), m = Open()
            Apply(m, p, Sub() Tick(m, "523", False))
            Dim ds = m.getDataSetForReport(m.GridView1, True)
            Assert.Equal("Interne 0|Entranti 2|Uscenti 1|Perse 1", String.Join("|", ds.TipoChiamate.Select(Function(r) r.tipo & " " & r.quantita)))
            Assert.Equal("Sconosciuta 1|Urbana 1|Interurbana 0|Internazionale 0|Cellulare 2|Altro 0", String.Join("|", ds.TipoChiamate2.Select(Function(r) r.tipo & " " & r.quantita)))
            Assert.Equal(Enumerable.Range(0, 4).Select(Function(i) CInt(m.GridView1.GetRowCellValue(i, "ID"))), ds.Calls.Select(Function(r) r.ID))
            m.btnDettaglioChiamate.PerformClick()
            Dim preview As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "Anteprima di stampa")
            Dim texts = All(preview).Select(Function(c) c.Text).ToList()
            preview.Close()
            Assert.Contains("SMDRApp - Dettaglio chiamate", texts)
            Assert.Contains(texts, Function(t) t.StartsWith("Tot. chiamate: 4") AndAlso t.EndsWith("Pagina 1 di 1"))
        End Using
    End Sub

    ' --- Regole dei filtri ---

    ''' <summary>Direzione e tipo: senza spunte nessuna condizione (anche le interne); con una direzione spuntata le interne restano fuori.</summary>
    <Fact>
    Public Sub Filter_NoDirectionOrTypeTickedShowsEveryCallAnyTickedLeavesOutTheOthers()
        Dim p = Seed({("531", 0, 0), ("531", 1, 3), ("531", 2, 4), ("531", 3, -1)})
        Using d As New DialogDriver(), m = Open()
            Apply(m, p)
            Assert.Equal({"531/3/-1", "531/2/4", "531/1/3"}, Rows(m).Select(Function(r) r.Split(" "c)(0)))
            Apply(m, p, Sub() Checks(False, m.checkEntranti, m.checkUscenti, m.checkPerse))
            Assert.Equal(4, m.GridView1.RowCount)
            Apply(m, p, Sub() Checks(False, m.checkSconosciute, m.checkUrbane, m.checkInterurbane, m.checkInternazionali, m.checkCellulari, m.checkAltre))
            Assert.Equal(4, m.GridView1.RowCount)
            Apply(m, p, Sub() Checks(True, m.checkCellulari))
            Assert.Equal({"531/1/3"}, Rows(m).Select(Function(r) r.Split(" "c)(0)))
        End Using
    End Sub

    ''' <summary>Interni: tutti spuntati mostrano anche le chiamate senza interno; uno tolto le nasconde; nessuno spuntato non filtra.</summary>
    <Fact>
    Public Sub Filter_AllExtensionsTickedIncludeCallsWithoutExtension()
        Dim p = Seed({("541", 3, 0), ("", 3, 0), ("542", 3, 0)})
        Using d As New DialogDriver(), m = Open()
            Apply(m, p)
            Assert.Equal({"542", "", "541"}, Rows(m).Select(Function(r) r.Split("/"c)(0)))
            Apply(m, p, Sub() Tick(m, "542", False))
            Assert.Equal({"541"}, Rows(m).Select(Function(r) r.Split("/"c)(0)))
            Apply(m, p, Sub()
                            For Each it In m.RepositoryItemCheckedComboBoxEdit1.Items
                                it.CheckState = CheckState.Unchecked
                            Next
                        End Sub)
            Assert.Equal(3, m.GridView1.RowCount)
        End Using
    End Sub

    ''' <summary>Date: dall'inizio in poi, fino alla fine esclusa; un inizio svuotato non limita; un inizio dopo la fine avvisa e non lascia righe.</summary>
    <Fact>
    Public Sub Filter_DatesFromStartUntilEndExcluded()
        Dim p = Seed({("551", 1, 0), ("551", 1, 0), ("551", 1, 0)}, {0, 1, 2})
        Using d As New DialogDriver(), m = Open()
            Apply(m, p, from:=Day.AddDays(1), until:=Date.Today.AddDays(1))
            Assert.Equal({p & "2", p & "1"}, Rows(m).Select(Function(r) r.Split(" "c)(1)))
            ' Svuotata la data di inizio (valore vuoto), il filtro non ha più un inizio
            m.dataDa.EditValue = String.Empty
            m.butApplicaFiltro.PerformClick()
            Assert.Equal({p & "2", p & "1", p & "0"}, Rows(m).Select(Function(r) r.Split(" "c)(1)))
            Apply(m, p, from:=Day.AddYears(-1), until:=Day.AddDays(1).AddMinutes(1))
            Assert.Equal({p & "0"}, Rows(m).Select(Function(r) r.Split(" "c)(1)))
            Apply(m, p, from:=Day.AddDays(2))
            Assert.Empty(Rows(m))
            Assert.Equal({"MessageBox"}, d.Forms)
        End Using
    End Sub
End Class
