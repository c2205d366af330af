Imports System.IO
Imports Xunit
Imports SMDRAppSvc
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>gli eventi alberghieri nei record (modulo hotel abilitato, modhotel.xml con la gestione camere).</summary>
<Collection("Service")>
Public Class HotelEventTests

    ''' <summary>
    ''' A hotel event is a record with the room in the extension column, empty CO and duration, and
    ''' the event text in the number column.
    ''' </summary>
    Private Shared Function Ev(dt As String, room As String, text As String) As String
        Return Rec(dt, room, "", text, "")
    End Function

    <Fact>
    Public Sub CheckInReminderCheckOutAndRoomReady()
        Using r As New ServiceRun()
            ' RoomManagement is enabled in modhotel.xml, and readModHotelConfigFile must load it
            ' before the data processor starts.
            File.WriteAllText(r.Dir.Path & "modhotel.xml", "<?xml version=""1.0"" standalone=""yes""?><configuration><ReportHeader></ReportHeader>" &
                              "<AutoPurgeDB>False</AutoPurgeDB><DBDaysToKeep>0</DBDaysToKeep><RoomManagement>True</RoomManagement></configuration>")
            Assert.True(CBool(r.Call("readModHotelConfigFile")))
            Svc.ModHotelEnabled = True
            r.InitDataProcessor(New PBXNETConn())
            ' LastTS is taken before the first feed so the assert can show that hotel events
            ' advance it.
            Dim ts As Long = Svc.LastTS
            ' The fourth event is in mixed case, yet it still opens a second reminder, as the two
            ' TimedReminders rows checked below show.
            r.Feed(Ev("01/12/26 08:00", "101", "CHECK IN"), Ev("01/12/26 21:00", "101", "TIMED REMINDER/START"),
                   Ev("02/12/26 07:00", "101", "TIMED REMINDER/ANSWER"), Ev("02/12/26 21:00", "101", "Timed Reminder/Start"))
            ' After CHECK IN the room has Status 0 and the check-in time of the event.
            Assert.Equal("0 01/12/2026 08:00:00", String.Join(" ", Rows(r.Dir.Db, "SELECT Status, CheckIn FROM Rooms WHERE Ext = '101'").Rows(0).ItemArray))
            Assert.True(Svc.LastTS > ts)
            r.Feed(Ev("03/12/26 07:00", "101", "TIMED REMINDER/NO ANSWER"), Ev("03/12/26 10:00", "101", "CHECK OUT"), Ev("03/12/26 11:00", "101", "ROOMREADY"))
            ' The answered reminder ends with Status 1; the second one, closed by NO ANSWER, has
            ' Status 2 and a DateEnd equal to that event's time.
            Dim rmd = Rows(r.Dir.Db, "SELECT ID, Status, DateEnd, Archived FROM TimedReminders ORDER BY ID").Rows
            Assert.Equal({1, 2}, rmd.Cast(Of DataRow).Select(Function(w) CInt(w("Status"))))
            Assert.Equal(New Date(2026, 12, 3, 7, 0, 0), rmd(1)("DateEnd"))
            ' CHECK OUT writes one row to RoomsActLog, holding the check-out time.
            Dim act = Rows(r.Dir.Db, "SELECT CheckIn, CheckOut FROM RoomsActLog").Rows
            Assert.Equal(1, act.Count)
            Assert.Equal(New Date(2026, 12, 3, 10, 0, 0), act(0)("CheckOut"))
            ' Dopo il check-out la camera è da preparare (2); ROOMREADY la rende pronta (1).
            Assert.Equal(1, CInt(Rows(r.Dir.Db, "SELECT Status FROM Rooms WHERE Ext = '101'").Rows(0)(0)))
            ' The unanswered reminder raises an alert with gravity 2, type 0 and RefID set to the
            ' reminder's ID, which ends up archived; ROOMREADY adds a gravity 0, type 1 alert with
            ' no RefID, still unarchived.
            Dim al = Rows(r.Dir.Db, "SELECT Gravity, Type, Message, RefID, Archived FROM Alerts ORDER BY ID").Rows
            Assert.Equal("2 0 Sveglia non risposta. " & CStr(rmd(1)("ID")) & " True", String.Join(" ", al(0).ItemArray))
            Assert.Equal("0 1 Camera pronta.  False", String.Join(" ", al(1).ItemArray))
            ' Hotel events never become rows in Calls.
            Assert.Equal(0, Rows(r.Dir.Db, "SELECT * FROM Calls").Rows.Count)
        End Using
    End Sub
End Class
