Imports System.Reflection
Imports Xunit
Imports SMDRAppSvc
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>
''' Il modulo hotel da dietro la licenza: il servizio (modulo hotel abilitato) elabora con il suo
''' DataProcessor gli eventi alberghieri dei record; il client apre la finestra hotel da Main come
''' OpenModHotelForm e risponde alle finestre modali (ai messaggi col primo pulsante: OK o Sì).
''' </summary>
Friend Class HotelSession
    Implements IDisposable
    Private Const F As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static
    Private Shared fed As Boolean
    Private WithEvents _timer As New Windows.Forms.Timer With {.Interval = 150}
    Private ReadOnly _seen As New HashSet(Of Form)
    Public OnForm As Action(Of Form)
    Public OnMessage As Action
    Public ReadOnly Shown As New List(Of String)
    Public ReadOnly Main As Main
    Public ReadOnly Window As ModHotelForm

    Public Sub New(Optional openWindow As Boolean = True)
        Svc.ModHotelEnabled = True
        _timer.Start()
        If Not openWindow Then Return
        ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml(port:=ServiceFixture.Port, fmask:=A.CFM.GetMd5Hash(Security.Cryptography.MD5.Create(), A.CFM.GetMachineId() & "MODHOTELENABLED")))
        Main = New Main()
        Main.Show()
        Main.butModHotel.PerformClick()
        Window = Application.OpenForms.OfType(Of ModHotelForm).Last()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim box As Boolean = f.GetType().Name = "MessageBoxForm"
            If (box OrElse f.Modal) AndAlso _seen.Add(f) Then
                Shown.Add(If(box, "MessageBox", f.GetType().Name))
                ' Fuori dal Tick: una finestra modale aperta dentro il Tick fermerebbe il timer.
                If box Then OnMessage?.Invoke() Else f.BeginInvoke(Sub() OnForm?.Invoke(f))
            End If
            If box Then CType(f.AcceptButton, Button).PerformClick()
        Next
    End Sub

    ''' <summary>Record SMDR di eventi ("dd/MM/yy HH:mm camera EVENTO") elaborati dal servizio come se arrivassero dal centralino.</summary>
    Public Shared Sub Feed(ParamArray events() As String)
        If Not fed Then
            Svc.DataFileName = ServiceFixture.Dir & Svc.ShortDataFileName
            GetType(Svc).GetField("_roomMgmtEnabled", F).SetValue(Nothing, True)
            DataProcessor.init(ServiceFixture.DbPath, {}, "0583", New Module1.CostPlanObj(), New PBXNETConn())
            fed = True
        End If
        Svc.ModHotelEnabled = True
        Dim b As Byte() = Text.Encoding.ASCII.GetBytes(String.Join("", events.Select(Function(ev) String.Format("{0,-8} {1,-7} {2,5} {3,-2} {4,-25} {5,4} {6,-8} {7,-10} {8,-3}",
            ev.Substring(0, 8), ev.Substring(9, 5), ev.Substring(15, 3), "", ev.Substring(19), "", "", "", "") & vbCrLf)))
        Module1.writeData(b, b.Length)
        GetType(DataProcessor).GetMethod("ProcessData", F).Invoke(Nothing, Nothing)
    End Sub

    Public Shared Function Scalar(sql As String) As Object
        Using c As New Data.SqlServerCe.SqlCeConnection("Data Source=""" & ServiceFixture.DbPath & """")
            c.Open()
            Return New Data.SqlServerCe.SqlCeCommand(sql, c).ExecuteScalar()
        End Using
    End Function

    ''' <summary>I soggiorni della camera nel database: "check-in check-out archiviato", per check-in.</summary>
    Public Shared Function Stays(room As String) As String()
        Dim t As New DataTable()
        Using a As New Data.SqlServerCe.SqlCeDataAdapter("SELECT CheckIn, CheckOut, Archived FROM RoomsActLog WHERE Ext = '" & room & "' ORDER BY CheckIn", New Data.SqlServerCe.SqlCeConnection("Data Source=""" & ServiceFixture.DbPath & """"))
            a.Fill(t)
        End Using
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray()
    End Function

    Public Shared Function Rows(t As DataTable, column As String, value As Object) As List(Of DataRow)
        Return t.Rows.Cast(Of DataRow).Where(Function(r) r(column).Equals(value)).ToList()
    End Function

    ''' <summary>Il pulsante di cella sulla prima riga della vista che soddisfa la condizione, come un clic dell'utente.</summary>
    Public Shared Sub Click(view As DevExpress.XtraGrid.Views.Base.ColumnView, editor As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit, row As Func(Of DataRow, Boolean))
        view.FocusedRowHandle = Enumerable.Range(0, view.RowCount).First(Function(i) row(view.GetDataRow(i)))
        editor.PerformClick(view, New DevExpress.XtraEditors.Controls.EditorButton())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window?.Close()
        Main?.Dispose()
        _timer.Dispose()
        Svc.ModHotelEnabled = False
    End Sub
End Class

''' <summary>I lavori del modulo hotel (C7–C11), dalla finestra hotel aperta da Main.</summary>
Public Class HotelTests

    ''' <summary>C7: camere, check-out e avvisi del servizio; un nuovo avviso notificato; archiviazione tramite il socket di controllo.</summary>
    <Fact>
    Public Sub C7_HotelWindowShowsRoomsCheckOutsAlertsAndArchivesThroughTheService()
        HotelSession.Feed("01/11/26 08:00 301 CHECK IN", "01/11/26 08:00 302 CHECK IN", "01/11/26 21:00 302 TIMED REMINDER/START",
                          "02/11/26 07:00 302 TIMED REMINDER/NO ANSWER", "02/11/26 10:00 301 CHECK OUT")
        Using s As New HotelSession()
            Dim rt = s.Window.RuntimeDataSet
            Assert.Equal(2S, HotelSession.Rows(rt.Rooms, "Camera", "301").Single()("Stato"))
            Dim r302 = HotelSession.Rows(rt.Rooms, "Camera", "302").Single()
            Assert.Equal({0S, 2S}, {r302("Stato"), r302("Stato Sveglia")})
            Assert.Single(HotelSession.Rows(rt.Tables("CheckOuts"), "Room", "301"))
            Assert.Equal("Sveglia non risposta.", HotelSession.Rows(rt.Alerts, "Ext", "302").Single()("Message"))
            HotelSession.Feed("02/11/26 11:00 301 ROOMREADY")
            Assert.True(DialogDriver.Pump(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Text = "Camera: 301")))
            Assert.Equal(1S, HotelSession.Rows(rt.Rooms, "Camera", "301").Single()("Stato"))
            HotelSession.Click(s.Window.GridViewChekOuts, s.Window.ArchiviaCheckOutButtonEdit, Function(r) r("Room").Equals("301"))
            Assert.True(DialogDriver.Pump(Function() HotelSession.Rows(rt.Tables("CheckOuts"), "Room", "301").Count = 0))
            Assert.True(CBool(HotelSession.Scalar("SELECT Archived FROM RoomsActLog WHERE Ext = '301'")))
        End Using
    End Sub

    ''' <summary>C8: il conto del check-out con le chiamate e le sveglie del soggiorno e i totali, nell'anteprima di ReportCheckOut.repx.</summary>
    <Fact>
    Public Sub C8_CheckOutBillListsTheStayCallsAndWakeUpsWithTotals()
        HotelSession.Feed("05/11/26 08:00 401 CHECK IN", "05/11/26 21:00 401 TIMED REMINDER/START", "06/11/26 07:00 401 TIMED REMINDER/ANSWER", "06/11/26 10:00 401 CHECK OUT")
        ServiceFixture.AddCall("401", "0583123456", 2, 0, New Date(2026, 11, 5, 10, 0, 0))
        ServiceFixture.AddCall("401", "3331234567", 2, 3, New Date(2026, 11, 5, 12, 0, 0))
        ServiceFixture.AddCall("401", "0583999999", 2, 0, New Date(2026, 11, 6, 11, 0, 0))
        Dim bill As String = Nothing
        Using s As New HotelSession()
            ' La stampa mostra l'anteprima del report (o il messaggio d'errore se il report non è accanto al programma, come nell'host dei test).
            Dim capture = Sub()
                              Dim rt = s.Window.RuntimeDataSet
                              bill = String.Join("|", {CStr(rt.Tables("reportCheckOut").Rows(0)("camera")), A.CFC.TotalDuration, A.CFC.TotalCost.ToString()}.Concat(
                                  rt.Tables("reportChiamate").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("direzione"), r("tipoChiamata"), r("numeroTelefonico"), r("durata"), r("costo")))).Concat(
                                  rt.Tables("reportSveglie").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("esito")))))
                          End Sub
            s.OnMessage = capture
            s.OnForm = Sub(f)
                           capture()
                           f.Close()
                       End Sub
            HotelSession.Click(s.Window.GridViewChekOuts, s.Window.StampaCheckOutButtonEdit, Function(r) r("Room").Equals("401"))
            Assert.Equal("401|00:02:10|0,30|Uscente Urbana 0583123456 00:01:05 0,15|Uscente Cellulare 3331234567 00:01:05 0,15|Sveglia risposta", bill)
            Assert.Equal({"", "0"}, {A.CFC.TotalDuration, A.CFC.TotalCost.ToString()})
            Assert.Single(s.Window.RuntimeDataSet.Tables("datiSocietari").Rows)
        End Using
    End Sub

    ''' <summary>C9: i dati dell'hotel con il logo (ridotto a 300x300 al massimo) salvati e riletti.</summary>
    <Fact>
    Public Sub C9_HotelDataWithLogoIsSavedAndReadBack()
        Dim read As String = Nothing
        Using s As New HotelSession()
            s.OnForm = Sub(f)
                           Dim h = CType(f, HotelDataForm)
                           h.txtName.EditValue = "Hotel Lago"
                           h.txtCity.EditValue = "Lucca"
                           h.logoPicture.Image = New Drawing.Bitmap(600, 200)
                           h.ValidateChildren()
                           h.btnSave.PerformClick()
                       End Sub
            s.Window.btnEditData.PerformClick()
            s.OnForm = Sub(f)
                           Dim h = CType(f, HotelDataForm)
                           read = h.txtName.Text & " " & h.txtCity.Text & " " & h.logoPicture.Image.Size.ToString()
                           h.btnAbort.PerformClick()
                       End Sub
            s.Window.btnEditData.PerformClick()
            Assert.Equal({"HotelDataForm", "MessageBox", "HotelDataForm"}, s.Shown)
        End Using
        Assert.Equal("Hotel Lago Lucca {Width=300, Height=100}", read)
        Assert.Equal("Hotel Lago", HotelSession.Scalar("SELECT Name FROM HotelData"))
    End Sub

    ''' <summary>C10: lo storico dei check-out (anche archiviati), la stampa e la cancellazione (DELETECHECKOUT).</summary>
    <Fact>
    Public Sub C10_CheckOutHistoryListsPrintsAndDeletes()
        HotelSession.Feed("10/11/26 08:00 501 CHECK IN", "10/11/26 18:00 501 CHECK OUT", "11/11/26 08:00 501 CHECK IN", "11/11/26 18:00 501 CHECK OUT")
        Using s As New HotelSession()
            Assert.True(SetWakeUpIsExecuted(CInt(HotelSession.Scalar("SELECT MIN(ID) FROM RoomsActLog WHERE Ext = '501'"))))
            s.Window.btnStoricoCheckOut.PerformClick()
            Dim h = Application.OpenForms.OfType(Of CheckOutHistoryForm).Single()
            Dim listed = Function() HotelSession.Rows(h.RuntimeDataSet.Tables("CheckOuts"), "Room", "501").Count
            Assert.Equal(2, listed())
            Dim printed As New List(Of Object)
            s.OnMessage = Sub() printed.Add(h.RuntimeDataSet.Tables("reportCheckOut").Rows(0)("camera"))
            s.OnForm = Sub(f)
                           s.OnMessage()
                           f.Close()
                       End Sub
            HotelSession.Click(h.GridViewChekOuts, h.StampaCheckOutButtonEdit, Function(r) r("Room").Equals("501"))
            HotelSession.Click(h.GridViewChekOuts, h.DeleteCheckOutButtonEdit, Function(r) r("CheckOut").Equals(New Date(2026, 11, 10, 18, 0, 0)))
            Assert.Equal({"501", "501"}, printed)
            Assert.Equal(1, listed())
            Assert.Equal({"11/11/2026 08:00:00 11/11/2026 18:00:00 False"}, HotelSession.Stays("501"))
            h.Close()
            s.Window.btnStoricoCheckOut.PerformClick()
            Assert.Equal(1, Application.OpenForms.OfType(Of CheckOutHistoryForm).Count())
        End Using
    End Sub

    ''' <summary>C11: manutenzione: soggiorni di una camera modificati e salvati, dati archiviati cancellati per data, interni tolti dalle camere.</summary>
    <Fact>
    Public Sub C11_MaintenanceEditsStaysPurgesByDateAndRemovesExtensions()
        HotelSession.Feed("01/10/26 08:00 601 CHECK IN", "02/10/26 10:00 601 CHECK OUT", "01/10/26 09:00 602 CHECK IN", "01/10/26 09:00 603 CHECK IN")
        Using s As New HotelSession()
            Assert.True(SetWakeUpIsExecuted(CInt(HotelSession.Scalar("SELECT ID FROM RoomsActLog WHERE Ext = '601'"))))
            s.Window.btnMaintenance.PerformClick()
            Dim m = Application.OpenForms.OfType(Of HotelMaintenanceForm).Single()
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
            Assert.Equal({"20/09/2026 10:00:00 21/09/2026 10:00:00 True", "01/10/2026 09:00:00  False"}, HotelSession.Stays("603"))
            m.datePurge.EditValue = New Date(2026, 10, 15)
            m.btnPurge.PerformClick()
            Assert.Empty(HotelSession.Stays("601"))
            Assert.Equal({"01/10/2026 09:00:00  False"}, HotelSession.Stays("603"))
            m.cmbDelExt.EditValue = "602"
            m.btnRemove.PerformClick()
            Assert.Equal(0, CInt(HotelSession.Scalar("SELECT COUNT(*) FROM Rooms WHERE Ext = '602'")))
            Assert.Equal(1, CInt(HotelSession.Scalar("SELECT COUNT(*) FROM Rooms WHERE Ext = '603'")))
            m.chkSelAll.Checked = True
            m.btnRemove.PerformClick()
            Assert.True(DialogDriver.Pump(Function() s.Window.RuntimeDataSet.Rooms.Rows.Count = 0))
            Assert.Equal(0, CInt(HotelSession.Scalar("SELECT COUNT(*) FROM Rooms")))
        End Using
    End Sub
End Class
