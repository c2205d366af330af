' Drives the hotel module's forms against a real service database and control socket, checking the
' rules its operations rely on. Data enters through HotelSession.Feed as switchboard lines, or
' through direct SQL via Rows on ServiceFixture.DbPath, and the tests read the result back from
' both the window's runtime dataset and the database. DialogDriver.Pump keeps the message loop
' running while a test waits for an asynchronous refresh. Some tests briefly change shared service
' state or move the database file away, and restore it in Finally blocks so later tests still find
' it.
Imports Xunit
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>Le regole su cui poggiano i lavori del modulo hotel.</summary>
Public Class HotelRulesTests

    ''' <summary>
    ''' Single throws unless exactly one room row has that extension in the Camera column, so each
    ''' call also asserts the room is unique.
    ''' </summary>
    Private Shared Function Room(w As ModHotelForm, ext As String) As DataRow
        Return HotelSession.Rows(w.RuntimeDataSet.Rooms, "Camera", ext).Single()
    End Function

    ' --- Comandi al socket di controllo ---

    <Fact>
    Public Sub Commands_ReportAServiceRefusalOrAnUnreachableService()
        ' The default session reaches the real socket, so a false result here comes from the
        ' service refusing an ID of zero, reported as one message box.
        Using s As New HotelSession()
            Assert.False(ArchiveTimedReminder(0))
            Assert.Equal({"MessageBox"}, s.Forms)
        End Using
        ' FreePort releases the port it finds, so the new config points at a port with no listener
        ' and the service is unreachable.
        ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml(port:=FreePort()))
        Using s As New HotelSession(openWindow:=False), m As New Main()
            Assert.False(RemoveAllExtsFromHotel())
            Assert.Equal({"MessageBox"}, s.Forms)
        End Using
    End Sub

    ' --- Finestra hotel: aggiornamento, stato, avvisi, sveglie, camera pronta ---

    <Fact>
    Public Sub Window_RefreshesOnlyWhenTheHotelTimestampGrows_AndShowsTheServiceState()
        HotelSession.Feed("01/12/26 08:00 801 CHECK IN")
        Svc.PBXCONNECTED = False
        Try
            Using s As New HotelSession()
                ' The status label follows the shared PBXCONNECTED flag without a reload, so the
                ' test waits for each text in turn.
                Assert.True(DialogDriver.Pump(Function() s.Window.StatusLabel.Text = "Stato servizio: Non connesso al centralino"))
                Svc.PBXCONNECTED = True
                Assert.True(DialogDriver.Pump(Function() s.Window.StatusLabel.Text = "Stato servizio: OK"))
                Rows(ServiceFixture.DbPath, "UPDATE Rooms SET Status = 2 WHERE Ext = '801'")
                ' Passing the timestamp already seen changes nothing, so the row keeps status 0
                ' even though the database now holds 2.
                s.Window.checkDataUpdate(Main.LastHTS.Value)
                Assert.Equal(0S, Room(s.Window, "801")("Stato"))
                ' Only a timestamp greater than the last one triggers a reload, which brings in
                ' status 2.
                s.Window.checkDataUpdate(Main.LastHTS.Value + 1)
                Assert.Equal(2S, Room(s.Window, "801")("Stato"))
            End Using
        Finally
            Svc.PBXCONNECTED = True
        End Try
    End Sub

    <Fact>
    Public Sub Alerts_EachNewAlertIsNotifiedOnce()
        HotelSession.Feed("01/12/26 08:00 802 CHECK IN", "01/12/26 21:00 802 TIMED REMINDER/START")
        Dim notices = Function() Application.OpenForms.Cast(Of Form).Count(Function(f) f.Text = "Camera: 802")
        Using s As New HotelSession()
            HotelSession.Feed("02/12/26 07:00 802 TIMED REMINDER/NO ANSWER")
            Assert.True(DialogDriver.Pump(Function() notices() = 1))
            Assert.True(RefreshDatabaseViews())
            ' The condition is never true, so this only pumps messages for four seconds, giving a
            ' repeated notice time to appear.
            DialogDriver.Pump(Function() False, 4000)
            Assert.Equal(1, notices())
        End Using
    End Sub

    <Fact>
    Public Sub WakeUps_AnUnansweredWakeUpAlertArchivesItsReminderToo_TheRoomCardArchivesTheReminder()
        HotelSession.Feed("01/12/26 08:00 803 CHECK IN", "01/12/26 21:00 803 TIMED REMINDER/START", "02/12/26 07:00 803 TIMED REMINDER/NO ANSWER",
                          "01/12/26 08:00 804 CHECK IN", "02/12/26 21:00 804 TIMED REMINDER/START")
        Using s As New HotelSession()
            Dim w = s.Window
            Assert.Equal(2S, Room(w, "803")("Stato Sveglia"))
            ' Archiving the unanswered-wake-up alert of 803 must also archive that room's timed
            ' reminder, checked in the next two asserts.
            HotelSession.Click(w.GridViewAlerts, w.ArchiviaAlertsButtonEdit, Function(r) r("Ext").Equals("803"))
            Assert.True(CBool(Rows(ServiceFixture.DbPath, "SELECT Archived FROM Alerts WHERE Ext = '803'").Rows(0)(0)))
            Assert.True(CBool(Rows(ServiceFixture.DbPath, "SELECT Archived FROM TimedReminders WHERE Ext = '803'").Rows(0)(0)))
            Assert.Equal(DBNull.Value, Room(w, "803")("Stato Sveglia"))
            Assert.Equal(0S, Room(w, "804")("Stato Sveglia"))
            ' Room 804 has a reminder but no alert, so here the room card's own button archives
            ' it.
            HotelSession.Click(w.LayoutViewRooms, w.btnArchiviaSvegliaCamera, Function(r) r("Camera").Equals("804"))
            Assert.True(CBool(Rows(ServiceFixture.DbPath, "SELECT Archived FROM TimedReminders WHERE Ext = '804'").Rows(0)(0)))
            Assert.Equal(DBNull.Value, Room(w, "804")("Stato Sveglia"))
        End Using
    End Sub

    ''' <summary>Camera pronta solo per una camera da preparare, e proprio quella scelta anche se è arrivata a finestra aperta (in fondo alla griglia, prima nel database).</summary>
    <Fact>
    Public Sub RoomReady_OnlyForARoomToPrepare_TheChosenOne()
        HotelSession.Feed("01/12/26 08:00 805 CHECK IN", "01/12/26 08:00 806 CHECK IN", "02/12/26 10:00 806 CHECK OUT")
        Using s As New HotelSession()
            Dim w = s.Window
            HotelSession.Feed("01/12/26 08:00 099 CHECK IN", "02/12/26 10:00 099 CHECK OUT")
            Assert.True(DialogDriver.Pump(Function() HotelSession.Rows(w.RuntimeDataSet.Rooms, "Camera", "099").Count = 1))
            ' 805 is still checked in, so it is not a room to prepare and gets no context menu;
            ' 806 and 099 are checked out and do.
            For Each ext In {"805", "806", "099"}
                w.RoomsBindingSource.Position = w.RuntimeDataSet.Rooms.Rows.IndexOf(Room(w, ext))
                w.RoomsContextMenu.Show(w, Drawing.Point.Empty)
                Assert.Equal(ext <> "805", w.RoomsContextMenu.Visible)
                w.RoomsContextMenu.Close()
            Next
            ' The loop left the binding position on 099, so the click must mark that room ready
            ' (status 1) and leave 806 at 2.
            w.ImpostaCameraProntaToolStripMenuItem.PerformClick()
            Assert.Equal({1, 2}, {"099", "806"}.Select(Function(ext) CInt(Rows(ServiceFixture.DbPath, "SELECT Status FROM Rooms WHERE Ext = @p0", ext).Rows(0)(0))))
            Assert.Equal(1S, Room(w, "099")("Stato"))
        End Using
    End Sub

    ' --- Dati dell'hotel ---

    <Fact>
    Public Sub HotelData_NeedsAName_AndTheFirstSaveCreatesTheRow()
        Using s As New HotelSession(), h As New HotelDataForm()
            ' With HotelData empty, the first save has to insert the row instead of updating one.
            Rows(ServiceFixture.DbPath, "DELETE FROM HotelData")
            h.Show()
            ' No name is set yet, so the save is refused with a message box and the form stays
            ' open.
            h.btnSave.PerformClick()
            Assert.Equal({"MessageBox"}, s.Forms)
            Assert.False(h.IsDisposed)
            h.txtName.EditValue = "Albergo Nuovo"
            ' Col database irraggiungibile il salvataggio fallito lascia aperta la finestra
            IO.File.Move(ServiceFixture.DbPath, ServiceFixture.DbPath & ".via")
            Try
                h.btnSave.PerformClick()
                Assert.False(h.IsDisposed)
            Finally
                IO.File.Move(ServiceFixture.DbPath & ".via", ServiceFixture.DbPath)
            End Try
            h.btnSave.PerformClick()
            Assert.Equal("Albergo Nuovo", Rows(ServiceFixture.DbPath, "SELECT Name FROM HotelData").Rows(0)(0))
            ' Se il record esistente non si legge, la finestra si chiude: un salvataggio ne aggiungerebbe un secondo
            IO.File.Move(ServiceFixture.DbPath, ServiceFixture.DbPath & ".via")
            Using h2 As New HotelDataForm()
                Try
                    h2.Show()
                Finally
                    IO.File.Move(ServiceFixture.DbPath & ".via", ServiceFixture.DbPath)
                End Try
                ' Opening with the database missing closes the form at once instead of leaving an
                ' editor whose save would insert a duplicate row.
                Assert.True(h2.IsDisposed)
            End Using
        End Using
    End Sub

    ' --- Soggiorni: nuovo e modifica ---

    <Fact>
    Public Sub Stays_ANewStayMustFitInAGap_AnEditedCheckOutCannotPrecedeTheCheckIn()
        ' The stays 1–3 and 10–12 September leave a gap from the 3rd to the 10th for a new stay to
        ' fit into.
        HotelSession.Feed("01/09/26 08:00 807 CHECK IN", "03/09/26 10:00 807 CHECK OUT", "10/09/26 08:00 807 CHECK IN", "12/09/26 10:00 807 CHECK OUT")
        Using s As New HotelSession(), ed As New HotelDataEditForm("807")
            ed.Show()
            Using n As New HotelNewCheckOutForm(ed.GridViewRoomsActLog)
                n.Show()
                n.dateCheckIn.EditValue = New Date(2026, 9, 2)
                ' 2 September falls inside the first stay, so the check-in is rejected and
                ' cleared.
                Assert.Null(n.dateCheckIn.EditValue)
                n.dateCheckIn.EditValue = New Date(2026, 9, 5)
                n.dateCheckOut.EditValue = New Date(2026, 9, 11)
                ' Check-out on the 11th would overlap the stay starting on the 10th, so Accept
                ' stays disabled until the range fits the gap.
                Assert.False(n.btnAccept.Enabled)
                n.dateCheckOut.EditValue = New Date(2026, 9, 8)
                Assert.True(n.btnAccept.Enabled)
                Assert.Equal({New Date(2026, 9, 5), New Date(2026, 9, 8)}, {n.CheckIn.Value, n.CheckOut.Value})
            End Using
            ' The edited stay runs 10–12 September, and the earlier check-out on the 3rd is passed
            ' as the third argument.
            Using c As New HotelCheckOutEditForm(New Date(2026, 9, 10, 8, 0, 0), New Date(2026, 9, 12, 10, 0, 0), New Date(2026, 9, 3, 10, 0, 0))
                c.Show()
                c.dateCheckOut.EditValue = New Date(2026, 9, 9)
                ' A check-out on the 9th would come before the check-in on the 10th, so the
                ' previous value of the 12th is kept.
                Assert.Equal(New Date(2026, 9, 12, 10, 0, 0), c.CheckOut.Value)
                c.dateCheckOut.EditValue = New Date(2026, 9, 13)
                Assert.Equal(New Date(2026, 9, 13), c.CheckOut.Value)
            End Using
            Assert.Equal(3, s.Forms.Count)
        End Using
    End Sub
End Class
