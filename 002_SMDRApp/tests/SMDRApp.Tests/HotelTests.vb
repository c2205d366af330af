Imports System.Reflection
Imports Xunit
Imports SMDRAppSvc
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>
''' Il modulo hotel da dietro la licenza: il servizio (modulo hotel abilitato) elabora con il suo
''' DataProcessor gli eventi alberghieri dei record; il client prende la maschera delle funzioni dal servizio al
''' primo controllo, apre la finestra hotel da Main come OpenModHotelForm e risponde alle finestre modali.
''' </summary>
Friend Class HotelSession
    Inherits DialogDriver
    ''' <summary>
    ''' Reflection flags covering public and non-public static members, used to reach the service's
    ''' private field and DataProcessor's ProcessData.
    ''' </summary>
    Private Const F As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static
    ''' <summary>
    ''' Shared by all sessions, so the service-side setup in Feed runs once per test process.
    ''' </summary>
    Private Shared fed As Boolean
    Public ReadOnly Main As Main
    Public ReadOnly Window As ModHotelForm

    ''' <summary>
    ''' Enables the hotel module. Unless openWindow is False, it also writes a fresh configuration
    ''' with an empty function mask, opens Main and, from Main, the hotel window.
    ''' </summary>
    Public Sub New(Optional openWindow As Boolean = True)
        Svc.ModHotelEnabled = True
        If Not openWindow Then Return
        Dim cfg As String = ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml(fmask:=""))
        Main = New Main()
        Main.Show()
        ' Waits until the saved configuration holds an FMask value and the hotel button is
        ' enabled.
        Assert.True(Pump(Function() ServiceFixture.Saved(cfg, "FMask") IsNot Nothing AndAlso Main.butModHotel.Enabled))
        Main.butModHotel.PerformClick()
        ' Takes the most recently opened hotel window.
        Window = Application.OpenForms.OfType(Of ModHotelForm).Last()
    End Sub

    ''' <summary>Record SMDR di eventi ("dd/MM/yy HH:mm camera EVENTO") elaborati dal servizio come se arrivassero dal centralino.</summary>
    Public Shared Sub Feed(ParamArray events() As String)
        ' One-time setup: the data file is placed in the fixture folder, room management is
        ' switched on through the service's private field, and DataProcessor is initialised on the
        ' test database.
        If Not fed Then
            Svc.DataFileName = ServiceFixture.Dir & Svc.ShortDataFileName
            GetType(Svc).GetField("_roomMgmtEnabled", F).SetValue(Nothing, True)
            DataProcessor.init(ServiceFixture.DbPath, {}, "0583", New Module1.CostPlanObj(), New PBXNETConn())
            fed = True
        End If
        ' Enabled again on every call, because Dispose turns the module off at the end of each
        ' session.
        Svc.ModHotelEnabled = True
        Dim b As Byte() = Text.Encoding.ASCII.GetBytes(String.Join("", events.Select(Function(ev)
                                                                                      ' Splits into at most four parts so the event keeps
                                                                                      ' its spaces. "01/12/26 08:00 801 CHECK IN" gives
                                                                                      ' date "01/12/26 08:00", room "801" and event "CHECK
                                                                                      ' IN".
                                                                                      Dim p As String() = ev.Split(New Char() {" "c}, 4)
                                                                                      Return Rec(p(0) & " " & p(1), p(2), "", p(3), "") & vbCrLf
                                                                                  End Function)))
        ' Writes the CRLF-ended ASCII records to the data file, then invokes ProcessData through
        ' reflection before Feed returns.
        Module1.writeData(b, b.Length)
        GetType(DataProcessor).GetMethod("ProcessData", F).Invoke(Nothing, Nothing)
    End Sub

    ''' <summary>I soggiorni della camera nel database: "check-in check-out archiviato", per check-in.</summary>
    Public Shared Function Stays(room As String) As String()
        ' Joins each row with spaces. A NULL CheckOut turns into an empty field, so an open stay
        ' reads with two spaces, as in "01/10/2026 09:00:00  False".
        Return TestHelpers.Rows(ServiceFixture.DbPath, "SELECT CheckIn, CheckOut, Archived FROM RoomsActLog WHERE Ext = @p0 ORDER BY CheckIn", room).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray()
    End Function

    ''' <summary>
    ''' Compares the boxed values with Equals, so the argument must have the column's type: a String
    ''' for "Camera", a Date for "CheckOut".
    ''' </summary>
    Public Shared Function Rows(t As DataTable, column As String, value As Object) As List(Of DataRow)
        Return t.Rows.Cast(Of DataRow).Where(Function(r) r(column).Equals(value)).ToList()
    End Function

    ''' <summary>La tabella di dati mostrata nell'anteprima f di un report.</summary>
    Public Shared Function Previewed(f As Form, table As String) As DataTable
        ' Expects the preview to hold a single TabControl with one page per table, named after
        ' that table, whose first control is a DataGridView bound to it.
        Return CType(f.Controls.OfType(Of TabControl).Single().TabPages.Cast(Of TabPage).Single(Function(p) p.Text = table).Controls(0), DataGridView).DataSource
    End Function

    ''' <summary>Il pulsante di cella sulla prima riga della vista che soddisfa la condizione, come un clic dell'utente.</summary>
    Public Shared Sub Click(view As DevExpress.XtraGrid.Views.Base.ColumnView, editor As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit, row As Func(Of DataRow, Boolean))
        ' First throws if no row matches. The matching row is focused so that the button acts on
        ' it.
        view.FocusedRowHandle = Enumerable.Range(0, view.RowCount).First(Function(i) row(view.GetDataRow(i)))
        editor.PerformClick(view, New DevExpress.XtraEditors.Controls.EditorButton())
    End Sub

    ''' <summary>
    ''' Closes the hotel window before disposing Main, then disposes the base driver, and disables
    ''' the module last.
    ''' </summary>
    Public Overrides Sub Dispose()
        Window?.Close()
        Main?.Dispose()
        MyBase.Dispose()
        Svc.ModHotelEnabled = False
    End Sub
End Class

''' <summary>I lavori del modulo hotel, dalla finestra hotel aperta da Main.</summary>
Public Class HotelTests

    ''' <summary>Camere, check-out e avvisi del servizio; un nuovo avviso notificato; archiviazione tramite il socket di controllo.</summary>
    <Fact>
    Public Sub HotelWindowShowsRoomsCheckOutsAlertsAndArchivesThroughTheService()
        ' Room 301 checks in and out, while 302 has an unanswered wake-up that should raise an
        ' alert.
        HotelSession.Feed("01/11/26 08:00 301 CHECK IN", "01/11/26 08:00 302 CHECK IN", "01/11/26 21:00 302 TIMED REMINDER/START",
                          "02/11/26 07:00 302 TIMED REMINDER/NO ANSWER", "02/11/26 10:00 301 CHECK OUT")
        Using s As New HotelSession()
            Dim rt = s.Window.RuntimeDataSet
            ' Room 301 shows Stato 2 after its check-out, and 302 is occupied (0) with wake-up
            ' state 2.
            Assert.Equal(2S, HotelSession.Rows(rt.Rooms, "Camera", "301").Single()("Stato"))
            Dim r302 = HotelSession.Rows(rt.Rooms, "Camera", "302").Single()
            Assert.Equal({0S, 2S}, {r302("Stato"), r302("Stato Sveglia")})
            Assert.Single(HotelSession.Rows(rt.Tables("CheckOuts"), "Room", "301"))
            Assert.Equal("Sveglia non risposta.", HotelSession.Rows(rt.Alerts, "Ext", "302").Single()("Message"))
            ' A ROOMREADY record fed while the window is open brings up a notice for the room and
            ' sets its Stato to 1.
            HotelSession.Feed("02/11/26 11:00 301 ROOMREADY")
            Assert.True(DialogDriver.Pump(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Text = "Camera: 301")))
            Assert.Equal(1S, HotelSession.Rows(rt.Rooms, "Camera", "301").Single()("Stato"))
            ' Archiving the check-out removes the row from the window's CheckOuts table and marks
            ' the stay as Archived in RoomsActLog.
            HotelSession.Click(s.Window.GridViewChekOuts, s.Window.ArchiviaCheckOutButtonEdit, Function(r) r("Room").Equals("301"))
            Assert.True(DialogDriver.Pump(Function() HotelSession.Rows(rt.Tables("CheckOuts"), "Room", "301").Count = 0))
            Assert.True(CBool(Rows(ServiceFixture.DbPath, "SELECT Archived FROM RoomsActLog WHERE Ext = '301'").Rows(0)(0)))
        End Using
    End Sub

    ''' <summary>Il conto del check-out con le chiamate (numeri mascherati come chiede il servizio) e le sveglie del soggiorno e i totali, nell'anteprima di ReportCheckOut.repx.</summary>
    <Fact>
    Public Sub CheckOutBillListsTheStayCallsAndWakeUpsWithTotals()
        ' The stay runs from 5 November 08:00 to 6 November 10:00, with one answered wake-up.
        HotelSession.Feed("05/11/26 08:00 401 CHECK IN", "05/11/26 21:00 401 TIMED REMINDER/START", "06/11/26 07:00 401 TIMED REMINDER/ANSWER", "06/11/26 10:00 401 CHECK OUT")
        ServiceFixture.AddCall("401", "0583123456", 2, 0, New Date(2026, 11, 5, 10, 0, 0))
        ServiceFixture.AddCall("401", "3331234567", 2, 3, New Date(2026, 11, 5, 12, 0, 0))
        ' This call comes after the check-out and must not appear on the bill. The two calls
        ' within the stay make the totals: 2 × 00:01:05 = 00:02:10 and 2 × 0,15 = 0,30.
        ServiceFixture.AddCall("401", "0583999999", 2, 0, New Date(2026, 11, 6, 11, 0, 0))
        Dim bill As String = Nothing
        Using s As New HotelSession()
            s.OnForm = Sub(f)
                           ' The preview's Parametri table holds name/value pairs, turned here
                           ' into a dictionary.
                           Dim par = HotelSession.Previewed(f, "Parametri").Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("Nome")), Function(r) CStr(r("Valore")))
                           ' Flattens the bill into one string joined with "|": room, total
                           ' duration, total cost, each call line, then each wake-up outcome.
                           bill = String.Join("|", {CStr(HotelSession.Previewed(f, "reportCheckOut").Rows(0)("camera")), par("durataTotaleChiamate"), par("costoTotaleChiamate")}.Concat(
                               HotelSession.Previewed(f, "reportChiamate").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("direzione"), r("tipoChiamata"), r("numeroTelefonico"), r("durata"), r("costo")))).Concat(
                               HotelSession.Previewed(f, "reportSveglie").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("esito")))))
                           f.Close()
                       End Sub
            HotelSession.Click(s.Window.GridViewChekOuts, s.Window.StampaCheckOutButtonEdit, Function(r) r("Room").Equals("401"))
            ' The preview is the only form the session records.
            Assert.Equal({"Form"}, s.Forms)
            ' Phone numbers appear with their last three digits replaced by XXX, so 3331234567
            ' becomes 3331234XXX.
            Assert.Equal("401|00:02:10|0,30|Uscente Urbana 0583123XXX 00:01:05 0,15|Uscente Cellulare 3331234XXX 00:01:05 0,15|Sveglia risposta", bill)
            Assert.Equal({"", "0"}, {A.CFC.TotalDuration, A.CFC.TotalCost.ToString()})
            Assert.Single(s.Window.RuntimeDataSet.Tables("datiSocietari").Rows)
        End Using
    End Sub

    ''' <summary>I dati dell'hotel con il logo (ridotto a 300x300 al massimo) salvati e riletti.</summary>
    <Fact>
    Public Sub HotelDataWithLogoIsSavedAndReadBack()
        Dim read As String = Nothing
        Using s As New HotelSession()
            s.OnForm = Sub(f)
                           Dim h = CType(f, HotelDataForm)
                           h.txtName.EditValue = "Hotel Lago"
                           h.txtCity.EditValue = "Lucca"
                           ' A 600x200 image must come back as 300x100: the wider side is cut to
                           ' 300 and the height is halved in the same ratio.
                           h.logoPicture.Image = New Drawing.Bitmap(600, 200)
                           h.ValidateChildren()
                           h.btnSave.PerformClick()
                       End Sub
            ' The first opening saves the data, and the second one below reads it back and aborts.
            s.Window.btnEditData.PerformClick()
            s.OnForm = Sub(f)
                           Dim h = CType(f, HotelDataForm)
                           read = h.txtName.Text & " " & h.txtCity.Text & " " & h.logoPicture.Image.Size.ToString()
                           h.btnAbort.PerformClick()
                       End Sub
            s.Window.btnEditData.PerformClick()
            ' The MessageBox between the two openings comes with the save.
            Assert.Equal({"HotelDataForm", "MessageBox", "HotelDataForm"}, s.Forms)
        End Using
        Assert.Equal("Hotel Lago Lucca {Width=300, Height=100}", read)
        ' The name is still in the database after the session has ended.
        Assert.Equal("Hotel Lago", Rows(ServiceFixture.DbPath, "SELECT Name FROM HotelData").Rows(0)(0))
    End Sub

    ''' <summary>Lo storico dei check-out (anche archiviati), la stampa e la cancellazione (DELETECHECKOUT).</summary>
    <Fact>
    Public Sub CheckOutHistoryListsPrintsAndDeletes()
        ' Two stays for room 501, on 10 and 11 November.
        HotelSession.Feed("10/11/26 08:00 501 CHECK IN", "10/11/26 18:00 501 CHECK OUT", "11/11/26 08:00 501 CHECK IN", "11/11/26 18:00 501 CHECK OUT")
        Using s As New HotelSession()
            ' Archives the earlier stay (the lowest ID), and the history still lists both.
            Assert.True(ArchiveCheckOut(CInt(Rows(ServiceFixture.DbPath, "SELECT MIN(ID) FROM RoomsActLog WHERE Ext = '501'").Rows(0)(0))))
            s.Window.btnStoricoCheckOut.PerformClick()
            Dim h = Application.OpenForms.OfType(Of CheckOutHistoryForm).Single()
            Dim listed = Function() HotelSession.Rows(h.RuntimeDataSet.Tables("CheckOuts"), "Room", "501").Count
            Assert.Equal(2, listed())
            Dim printed As New List(Of Object)
            s.OnForm = Sub(f)
                           printed.Add(HotelSession.Previewed(f, "reportCheckOut").Rows(0)("camera"))
                           f.Close()
                       End Sub
            HotelSession.Click(h.GridViewChekOuts, h.StampaCheckOutButtonEdit, Function(r) r("Room").Equals("501"))
            ' Deletes the 10 November stay, leaving only the 11 November one, which is still not
            ' archived.
            HotelSession.Click(h.GridViewChekOuts, h.DeleteCheckOutButtonEdit, Function(r) r("CheckOut").Equals(New Date(2026, 11, 10, 18, 0, 0)))
            Assert.Equal({"501"}, printed)
            Assert.Equal(1, listed())
            Assert.Equal({"11/11/2026 08:00:00 11/11/2026 18:00:00 False"}, HotelSession.Stays("501"))
            h.Close()
            s.Window.btnStoricoCheckOut.PerformClick()
            ' After the close, the button opens a new history window, and exactly one is open.
            Assert.Equal(1, Application.OpenForms.OfType(Of CheckOutHistoryForm).Count())
        End Using
    End Sub

    ''' <summary>Manutenzione: soggiorni di una camera modificati e salvati, dati archiviati cancellati per data, interni tolti dalle camere (anche con lo zero iniziale).</summary>
    <Fact>
    Public Sub MaintenanceEditsStaysPurgesByDateAndRemovesExtensions()
        ' Room 0602 keeps its leading zero, and 603 stays checked in with no check-out.
        HotelSession.Feed("01/10/26 08:00 601 CHECK IN", "02/10/26 10:00 601 CHECK OUT", "01/10/26 09:00 0602 CHECK IN", "01/10/26 09:00 603 CHECK IN")
        Using s As New HotelSession()
            ' Archives the stay of room 601 so that the purge below can remove it.
            Assert.True(ArchiveCheckOut(CInt(Rows(ServiceFixture.DbPath, "SELECT ID FROM RoomsActLog WHERE Ext = '601'").Rows(0)(0))))
            s.Window.btnMaintenance.PerformClick()
            Dim m = Application.OpenForms.OfType(Of HotelMaintenanceForm).Single()
            ' Handles the two modal forms raised by the edit: the stay editor inserts a stay and
            ' saves, and the new-stay form gets 20–21 September.
            s.OnForm = Sub(f)
                           If TypeOf f Is HotelDataEditForm Then
                               CType(f, HotelDataEditForm).insertButtonEdit.PerformClick()
                               CType(f, HotelDataEditForm).btnSave.PerformClick()
                           ElseIf TypeOf f Is HotelNewCheckOutForm Then
                               Dim n = CType(f, HotelNewCheckOutForm)
                               n.dateCheckIn.EditValue = New Date(2026, 9, 20, 10, 0, 0)
                               n.dateCheckOut.EditValue = New Date(2026, 9, 21, 10, 0, 0)
                               n.btnAccept.PerformClick()
                           End If
                       End Sub
            m.cmbEditData.EditValue = "603"
            m.btnEdit.PerformClick()
            ' The inserted stay comes back archived, listed before the still-open 1 October stay.
            Assert.Equal({"20/09/2026 10:00:00 21/09/2026 10:00:00 True", "01/10/2026 09:00:00  False"}, HotelSession.Stays("603"))
            m.datePurge.EditValue = New Date(2026, 10, 15)
            ' Purging up to 15 October removes the archived stays, both 601's and the one inserted
            ' for 603, and leaves the open stay.
            m.btnPurge.PerformClick()
            Assert.Empty(HotelSession.Stays("601"))
            Assert.Equal({"01/10/2026 09:00:00  False"}, HotelSession.Stays("603"))
            m.cmbDelExt.EditValue = "0602"
            ' Only the room written "0602" is removed, and 603 remains.
            m.btnRemove.PerformClick()
            Assert.Equal(0, CInt(Rows(ServiceFixture.DbPath, "SELECT COUNT(*) FROM Rooms WHERE Ext = '0602'").Rows(0)(0)))
            Assert.Equal(1, CInt(Rows(ServiceFixture.DbPath, "SELECT COUNT(*) FROM Rooms WHERE Ext = '603'").Rows(0)(0)))
            ' With every extension selected, the removal empties Rooms in the database and, after
            ' a refresh, in the window.
            m.chkSelAll.Checked = True
            m.btnRemove.PerformClick()
            Assert.True(DialogDriver.Pump(Function() s.Window.RuntimeDataSet.Rooms.Rows.Count = 0))
            Assert.Equal(0, CInt(Rows(ServiceFixture.DbPath, "SELECT COUNT(*) FROM Rooms").Rows(0)(0)))
        End Using
    End Sub
End Class
