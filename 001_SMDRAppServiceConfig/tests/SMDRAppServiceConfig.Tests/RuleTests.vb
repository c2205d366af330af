Imports DevExpress.XtraEditors
Imports SMDRApp_Service_Config

''' <summary>The rules the jobs rest on: answer groups, ports, personal plans, PBX state.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Sets the box to the text already typed, passes the key to its KeyPress handler and returns
    ''' True when Handled stays False, meaning the key is accepted; "60" followed by "-" gives True.
    ''' </summary>
    Private Shared Function Typed(form As Object, box As String, handler As String, current As String, key As Char) As Boolean
        Ctl(Of Control)(form, box).Text = current
        Dim e As New KeyPressEventArgs(key)
        Run(form, handler, Nothing, e)
        Return Not e.Handled
    End Function

    <Theory>
    <InlineData("601", True)>
    <InlineData("600-700", True)>
    <InlineData("700-600", False)>
    <InlineData("0", False)>
    <InlineData("600-", False)>
    Public Sub Groups_AreSingleNumbersOrAscendingRanges(group As String, valid As Boolean)
        ' IsValid takes a single number or a low-high range: 0 is refused as a single value, 600-
        ' as an unfinished range, and 700-600 because its bounds descend.
        Assert.Equal(valid, Run(New ConfServ, "IsValid", group))
    End Sub

    <Theory>
    <InlineData("", "-"c, False)>
    <InlineData("60", "-"c, True)>
    <InlineData("600-7", "-"c, False)>
    <InlineData("60", "a"c, False)>
    <InlineData("60", "1"c, True)>
    Public Sub GroupBox_TakesDigitsAndOneInnerHyphen(current As String, key As Char, taken As Boolean)
        ' A hyphen is taken only after digits and only when none is present, so it is refused in
        ' an empty box or in 600-7; the letter a is refused.
        Assert.Equal(taken, Typed(New ConfServ, "GroupEditBox", "txtGroupEdit_KeyPress", current, key))
    End Sub

    <Fact>
    Public Sub PbxPort_OutOfRange_IsClearedAndBlocksSave()
        Dim f As New ConfServ
        Using a As New Answerer
            ' 70000 is above 65535, so leaving the box clears it and sets the shared port flag to
            ' False; the save then reports the range and asks for the missing port, in that order.
            Ctl(Of Control)(f, "PbxPortBox").Text = "70000"
            Run(f, "PbxPortBox_Leave")
            Assert.Equal("", Ctl(Of Control)(f, "PbxPortBox").Text)
            Assert.False(CBool(Setting("IsPbxPortValid")))
            Ctl(Of Control)(f, "PbxIpBox").Text = "127.0.0.1"
            Run(f, "btnSave_Click")
            Assert.Equal({"Indicare un valore compreso tra 1 e 65535", "Indicare la porta in ascolto del centralino."}, a.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub Purge_CheckedWithZeroDays_IsRefused()
        Clean("config.xml")
        Dim f As New ConfServ
        Using a As New Answerer
            Ctl(Of CheckBox)(f, "PurgeDbCheck").Checked = True
            Ctl(Of TextEdit)(f, "PurgeDbBox").EditValue = ""
            ' Clearing the editor turns its EditValue into "0", and a purge checked with 0 days is
            ' refused, so no config.xml is written.
            Assert.Equal("0", Ctl(Of TextEdit)(f, "PurgeDbBox").EditValue)
            FillAndSave(f, 3570)
            Assert.Equal({"Valore non valido."}, a.Messages)
        End Using
        Assert.False(File.Exists(Path.Combine(Dir, "config.xml")))
    End Sub

    <Fact>
    Public Sub PersonalPlan_NeedsDescriptionAndNumber_AndRefusesDuplicates()
        Dim f As New ConfCosts
        Dim grid = Ctl(Of DataGridView)(f, "Grid")
        Using a As New Answerer
            ' Of the four adds (no description, no filter, a valid row, then 06* again under
            ' another description), only the third adds a row, with type ALTRO because no type was
            ' picked.
            Run(f, "AddButton_Click")
            Ctl(Of Control)(f, "DescriptionEdit").Text = "Roma"
            Run(f, "AddButton_Click")
            Ctl(Of Control)(f, "NumberEdit").Text = "06*"
            Run(f, "AddButton_Click")
            Ctl(Of Control)(f, "DescriptionEdit").Text = "Roma bis"
            Ctl(Of Control)(f, "NumberEdit").Text = "06*"
            Run(f, "AddButton_Click")
            Assert.Equal({"Indicare una descrizione per la numerazione.", "Inserire un filtro per la numerazione.", "Numerazione già inserita."}, a.Messages)
        End Using
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal("ALTRO", grid.Rows(0).Cells("Tipo").Value)
    End Sub

    <Theory>
    <InlineData("06", "*"c, True)>
    <InlineData("06*", "1"c, False)>
    <InlineData("06", "a"c, False)>
    Public Sub PersonalNumber_TakesDigitsAndAClosingStar(current As String, key As Char, taken As Boolean)
        ' The star closes the filter: after 06* no further digit is taken, and a letter is
        ' refused.
        Assert.Equal(taken, Typed(New ConfCosts, "NumberEdit", "NumberEdit_KeyPress", current, key))
    End Sub

    <Theory>
    <InlineData("200 SMDRAppSvc", "230 CONNESSO", True)>
    <InlineData("200 SMDRAppSvc", "231 NON CONNESSO", False)>
    <InlineData("421 Timeout", "230 CONNESSO", False)>
    Public Sub PbxState_ComesFromGetConnStatus(greeting As String, status As String, connected As Boolean)
        ' Connected only with a 200 greeting and a status starting with 230; a 421 greeting is
        ' expected to give False even though the socket would answer 230.
        Dim l = ControlSocket(greeting, status)
        Try
            Setting("ServerAddress") = "127.0.0.1"
            Setting("ServerPort") = CStr(PortOf(l))
            Assert.Equal(connected, PbxState())
        Finally
            l.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub PbxState_IsUnknownWhenNoServiceAnswers()
        Dim l = ControlSocket("", "")
        Dim port = PortOf(l)
        ' The listener is stopped before the query, so nothing accepts on that port and the state
        ' is expected to be Nothing, not False.
        l.Stop()
        Setting("ServerAddress") = "127.0.0.1"
        Setting("ServerPort") = CStr(port)
        Assert.Null(PbxState())
    End Sub

End Class
