Imports System.IO
Imports Xunit
Imports SMDRAppSvc
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>DataProcessor su record di ogni tipo, prezzati con costplan.xml (piani, maschere personali).</summary>
<Collection("Service")>
Public Class ProcessTests

    ''' <summary>
    ''' InitDataProcessor runs before returning, so each test can call Feed on the result straight
    ''' away.
    ''' </summary>
    Private Shared Function Run() As ServiceRun
        ' Maschere personali scritte in ordine inverso: PersComparer mette prima la più lunga.
        Run = New ServiceRun(extra:="<Groups><Group>209</Group></Groups>", pers:=
            "<PersPlan><Desc>Roma</Desc><Mask>06*</Mask><Type>1</Type><Cost>0,1200</Cost><SR>0</SR></PersPlan>" &
            "<PersPlan><Desc>Ufficio</Desc><Mask>0612*</Mask><Type>4</Type><Cost>0,0100</Cost><SR>0,05</SR></PersPlan>")
        Run.InitDataProcessor(New PBXNETConn())
    End Function

    <Fact>
    Public Sub StoresEachKindOfRecordWithTypesAndCost()
        Using r = Run()
            ' The unreadable first line does not stop the rest of the feed.
            r.Feed("riga illeggibile",
                   Rec("01/12/26 10:00", "201", "01", "0583123456", "00:02'00"),
                   Rec("01/12/26 10:01", "201", "01", "0212345678", "00:02'00"),
                   Rec("01/12/26 10:02", "201", "01", "00441234567", "00:01'00"),
                   Rec("01/12/26 10:03", "201", "01", "3331234567", "00:01'00"),
                   Rec("01/12/26 10:04", "201", "01", "0612345678", "00:01'00"),
                   Rec("01/12/26 10:05", "201", "01", "0698765", "00:01'00"),
                   Rec("01/12/26 10:06", "202", "02", "<I>3331234567", "00:01'00"),
                   Rec("01/12/26 10:07", "209", "02", "<I>0583111111", "", "NA"),
                   Rec("01/12/26 10:07", "209", "02", "<I>0583222222", "00:01'00"),
                   Rec("01/12/26 10:08", "201", "01", "0583123456-1", "00:02'00", "TR"),
                   Rec("01/12/26 10:08", "201", "01", "0583123456-1", "00:02'00", "TR"))
            Dim t As DataTable = Rows(r.Dir.Db, "SELECT * FROM Calls ORDER BY ID")
            Dim got = t.Rows.Cast(Of DataRow).Select(Function(w) String.Format("{0} {1} {2} {3} {4}", w("DialNumber"), w("Ext"), w("Type1"), w("Type2"), CDec(w("Cost")).ToString("0.00"))).ToArray()
            ' Cost is SR plus Cost per started minute of the matching plan: for example 0583123456
            ' for 2 minutes on Plan0 gives 0,10 + 2×0,015 = 0,13, and 0612345678 matches 0612* for
            ' 0,05 + 0,01 = 0,06. Incoming (<I>) rows cost nothing. The TR row costs 2×0,015 =
            ' 0,03 with no SR. The unanswered call to group 209 is stored with an empty extension,
            ' and the answered one is not.
            Assert.Equal({"0583123456 201 2 0 0,13", "0212345678 201 2 1 0,16", "00441234567 201 2 2 0,30", "3331234567 201 2 3 0,25",
                          "0612345678 201 2 4 0,06", "0698765 201 2 1 0,12", "3331234567 202 1 3 0,00", "0583111111  3 0 0,00", "0583123456 201 2 0 0,03"}, got)
            ' Il TR si lega alla chiamata precedente con lo stesso numero; il doppione non è salvato.
            Assert.Equal(CInt(t.Rows(0)("ID")), CInt(t.Rows(8)("TR")))
            ' LastDBID ends on the last stored row, the TR call.
            Assert.Equal(CInt(t.Rows(8)("ID")), Svc.LastDBID)
            Assert.Equal({"201", "202", "209"}, Rows(r.Dir.Db, "SELECT Ext FROM Extensions ORDER BY Ext").Rows.Cast(Of DataRow).Select(Function(w) CStr(w(0))).ToArray())
            ' Every extension seen, including group 209, is registered. Every PBXData file is
            ' consumed.
            Assert.Empty(Directory.GetFiles(r.Dir.Path, "PBXData*"))
        End Using
    End Sub

    <Fact>
    Public Sub AWrongDataTypeDropsTheFileAndIsCritical()
        Using r = Run()
            ' The first record's duration uses dashes instead of "hh:mm'ss", so the whole feed is
            ' dropped. Even the valid second record is not stored, and CRITICAL is set.
            r.Feed(Rec("01/12/26 10:00", "201", "01", "0583123456", "00-02-00"), Rec("01/12/26 10:01", "201", "01", "0583123456", "00:02'00"))
            Assert.True(Svc.CRITICAL)
            Assert.Empty(Directory.GetFiles(r.Dir.Path, "PBXData*"))
            Assert.Equal(0, Rows(r.Dir.Db, "SELECT * FROM Calls").Rows.Count)
            Assert.Contains("Il tipo di dati non è corretto", r.Log())
        End Using
    End Sub
End Class
