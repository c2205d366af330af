Imports DevExpress.XtraEditors
Imports Microsoft.Win32
Imports SMDRApp_Service_Config

''' <summary>One test a job of the configuration tool, run through its forms.</summary>
Public Class JobTests

    ''' <summary>
    ''' ReadXml infers the tables from the elements, so a test reaches each saved value by table and
    ''' row, and every value comes back as a string.
    ''' </summary>
    Private Shared Function Xml(name As String) As DataSet
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(Dir, name))
        Return ds
    End Function

    <Fact>
    Public Sub FirstStart_SavesConfigAndCreatesCostPlan()
        ' With no config, cost plan or licence file the tool takes its first-start path; Groups is
        ' cleared because it is a static setting an earlier test may have filled.
        Clean("config.xml", "costplan.xml", "license.xml")
        Setting("Groups") = Nothing
        Dim m As New Main
        Using a As New Answerer
            ' Drive shows Main modally; the first step waits for the service settings dialog,
            ' fills and saves it with bind port 3570, and the second waits until Main itself is
            ' visible, after which Drive closes it.
            Drive(m, Function() Open(Of ConfServ)(Sub(f) FillAndSave(f, 3570)), Function() m.Visible)
            ' Stopped so that no more refresh ticks run on this Main while the files are checked
            ' or later tests run.
            Ctl(Of Timer)(m, "RefreshTimer").Stop()
            ' Messages keeps the texts in the order the boxes were answered, so the missing-config
            ' notice has to be the first box shown.
            Assert.StartsWith("Il file di configurazione non è presente.", a.Messages(0))
            Assert.Contains("Impostazioni salvate correttamente.", a.Messages)
        End Using
        Dim cfg = Xml("config.xml")
        ' ServerName must be this machine's name, Port the text 3570 and ConnectionType NET, set
        ' by the network radio button in FillAndSave.
        Assert.Equal(Environment.MachineName, cfg.Tables("ServiceSettings").Rows(0)("ServerName"))
        Assert.Equal("3570", cfg.Tables("Binding").Rows(0)("Port"))
        Assert.Equal("NET", cfg.Tables("PBXSettings").Rows(0)("ConnectionType"))
        ' XPath reaches the nested Group element directly; its text must be the single range
        ' 600-700 typed in FillAndSave.
        Dim doc As New Xml.XmlDocument
        doc.Load(Path.Combine(Dir, "config.xml"))
        Assert.Equal("600-700", doc.SelectSingleNode("/configuration/PBXSettings/Groups/Group").InnerText)
        ' The first start also creates a cost plan, whose Plan3 SR starts at zero, written with a
        ' comma and four decimals.
        Assert.Equal("0,0000", Xml("costplan.xml").Tables("Plan3").Rows(0)("SR"))
        ' This registry is the per-run folder set up in Ui, so DB_Path is read from what this save
        ' wrote.
        Using k = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Lansavo\\SMDRApp")
            Assert.Equal(Path.Combine(Dir, "Data", "Database.sdf"), k.GetValue("DB_Path"))
        End Using
        ' The service has not been started, so the status label must read Stopped.
        Assert.Equal("Stopped", Ctl(Of Label)(m, "StatusLabel").Text)
    End Sub

    <Fact>
    Public Sub ServiceSettings_SavedAndReadBack()
        Dim m As New Main
        Dim serial As Boolean
        Using a As New Answerer
            Setting("Groups") = Nothing
            FillAndSave(New ConfServ, 3570)
            ' checkConfiguration is expected to return True once FillAndSave has written a network
            ' setup.
            Assert.True(Run(m, "checkConfiguration"))
            Dim f As New ConfServ
            ' Serial mode is chosen only when the combo lists at least one port, so the test runs
            ' with or without serial ports and remembers which case it took.
            serial = Ctl(Of ComboBox)(f, "SerialPortCombo").Items.Count > 0
            Ctl(Of RadioButton)(f, "SerialRadio").Checked = serial
            ' 700-600 is a descending range, which IsValid refuses; with 601 added and index 0
            ' removed, only 601 is expected to remain.
            Ctl(Of Control)(f, "GroupEditBox").Text = "700-600"
            Run(f, "btnAdd_Click")
            Ctl(Of Control)(f, "GroupEditBox").Text = "601"
            Run(f, "btnAdd_Click")
            Ctl(Of ListBox)(f, "GroupsListBox").SelectedIndex = 0
            Run(f, "btnRemove_Click")
            ' Purge with 30 and 10 days and log level Debug are set so each can be compared after
            ' reloading.
            Ctl(Of CheckBox)(f, "PurgeDbCheck").Checked = True
            Ctl(Of TextEdit)(f, "PurgeDbBox").EditValue = "30"
            Ctl(Of CheckBox)(f, "PurgeLogsCheck").Checked = True
            Ctl(Of TextEdit)(f, "PurgeLogsBox").EditValue = "10"
            Ctl(Of ComboBox)(f, "LogLevelCombo").Text = "Debug"
            Run(f, "btnSave_Click")
            ' The exact text without a full stop must be among the answered boxes; the save still
            ' goes through, as the read-back below shows.
            Assert.Contains("Valore non valido", a.Messages)
        End Using
        ' This runs outside the Answerer, so a message box here would wait with nobody to answer
        ' it.
        Assert.True(Run(m, "checkConfiguration"))
        ' A new ConfServ reads back the saved file; PbxIpBox is expected to be enabled only in
        ' network mode.
        Dim g As New ConfServ
        Assert.Equal({"601"}, Ctl(Of ListBox)(g, "GroupsListBox").Items.Cast(Of String)())
        Assert.Equal(serial, Ctl(Of RadioButton)(g, "SerialRadio").Checked)
        Assert.Equal(Not serial, Ctl(Of Control)(g, "PbxIpBox").Enabled)
        Assert.True(Ctl(Of CheckBox)(g, "PurgeDbCheck").Checked)
        ' EditValue is converted with CInt so the day counts compare as integers whatever type the
        ' editor returns.
        Assert.Equal(30, CInt(Ctl(Of TextEdit)(g, "PurgeDbBox").EditValue))
        Assert.Equal(10, CInt(Ctl(Of TextEdit)(g, "PurgeLogsBox").EditValue))
        Assert.Equal("Debug", Ctl(Of ComboBox)(g, "LogLevelCombo").Text)
    End Sub

    <Fact>
    Public Sub CostPlans_SavedAndReadBack()
        ' With costplan.xml removed, loading shows a not-found notice first, which is checked at
        ' Messages(0).
        Clean("costplan.xml")
        Using a As New Answerer
            Dim f As New ConfCosts
            Run(f, "ConfCosts_Load")
            ' Costs are typed with a comma decimal and saved with four decimals: 0,015 becomes
            ' 0,0150 and 0,1 becomes 0,1000.
            Ctl(Of Control)(f, "Plan0CostEdit").Text = "0,015"
            Ctl(Of Control)(f, "Plan3SrEdit").Text = "0,1"
            Ctl(Of Control)(f, "DescriptionEdit").Text = "Ufficio"
            Ctl(Of Control)(f, "NumberEdit").Text = "0612*"
            ' The saved PersPlan row holds 3 for CELLULARE, while the reloaded grid shows
            ' CELLULARE again, so the type is stored as a code and mapped back on load.
            Ctl(Of ComboBox)(f, "TypeCombo").SelectedItem = "CELLULARE"
            Ctl(Of Control)(f, "CostEdit").Text = "0,2"
            Run(f, "AddButton_Click")
            Run(f, "SaveButton_Click")
            Assert.StartsWith("Il file con le impostazioni dei costi di chiamata non è stato trovato.", a.Messages(0))
        End Using
        Dim plan = Xml("costplan.xml")
        Assert.Equal("0,0150", plan.Tables("Plan0").Rows(0)("Cost"))
        Assert.Equal("0,1000", plan.Tables("Plan3").Rows(0)("SR"))
        ' The first five columns are description, number filter, type code, cost and a fifth value
        ' that stays 0,0000 because nothing was typed for it.
        Assert.Equal({"Ufficio", "0612*", "3", "0,2000", "0,0000"}, plan.Tables("PersPlan").Rows(0).ItemArray.Take(5).Cast(Of String)())
        Dim g As New ConfCosts
        Run(g, "ConfCosts_Load")
        Assert.Equal("0,0150", Ctl(Of Control)(g, "Plan0CostEdit").Text)
        Dim row = Ctl(Of DataGridView)(g, "Grid").Rows(0)
        Assert.Equal({"Ufficio", "0612*", "CELLULARE", "0,2000"}, {row.Cells("Descrizione").Value, row.Cells("Numero").Value, row.Cells("Tipo").Value, row.Cells("Costo").Value})
    End Sub

    ''' <summary>
    ''' Start runs SMDRAppSvc.exe under mono-service: it reads the settings, refuses the licence and
    ''' stops again. While it runs, the PBX state comes from the control socket (here a loopback one
    ''' answering 230).
    ''' </summary>
    <Fact>
    Public Sub StartShowsRunningAndPbxState_ThenServiceStopsOnRefusedLicence()
        ' Removing Logs first ensures the refused-licence line checked at the end was written by
        ' this run.
        Clean("Logs")
        ' The loopback socket greets with 200 and answers 230 CONNESSO; its port is saved as the
        ' bind port, so the tool's state queries reach it.
        Dim ctrl = ControlSocket("200 SMDRAppSvc", "230 CONNESSO")
        Dim seen As String = Nothing
        Try
            Using a As New Answerer
                Setting("Groups") = Nothing
                FillAndSave(New ConfServ, PortOf(ctrl))
                ' Saving with the defaults gives the service a costplan.xml alongside config.xml
                ' before Start is clicked.
                Dim costs As New ConfCosts
                Run(costs, "ConfCosts_Load")
                Run(costs, "SaveButton_Click")
                Dim m As New Main
                Dim status = Function() Ctl(Of Label)(m, "StatusLabel").Text
                ' The steps wait for Main to show Stopped with Start enabled, click Start, poll
                ' until Running while recording the PBX label, then poll until the service stops
                ' after refusing the licence.
                Drive(m,
                      Function() m.Visible AndAlso status() = "Stopped" AndAlso Ctl(Of Button)(m, "StartButton").Enabled,
                      Function()
                          Ctl(Of Button)(m, "StartButton").PerformClick()
                          Return True
                      End Function,
                      Function()
                          Run(m, "ServiceStatus")
                          ' The label is read only while the status is Running, and the step ends
                          ' on the first reading, so one value is kept.
                          If status() = "Running" Then seen = Ctl(Of Label)(m, "PbxStatusLabel").Text
                          Return seen IsNot Nothing
                      End Function,
                      Function()
                          Run(m, "ServiceStatus")
                          Return status() = "Stopped"
                      End Function)
                Ctl(Of Timer)(m, "RefreshTimer").Stop()
                ' After the service has stopped, the PBX label is expected to fall back to ---.
                Assert.Equal("---", Ctl(Of Label)(m, "PbxStatusLabel").Text)
            End Using
        Finally
            ' Stopping the listener in Finally frees the port and makes the serving thread's
            ' accept throw, ending its loop, even when a step fails.
            ctrl.Stop()
        End Try
        Assert.Equal("CONNESSO", seen)
        ' The log line shows the service read the settings and reached the licence check before
        ' stopping.
        Assert.Contains("Licenza non valida", Text(Path.Combine("Logs", "current.log")))
    End Sub

    ''' <summary>The desktop's opener (xdg-open) is a script here that notes what it is asked to open.</summary>
    <Fact>
    Public Sub ShowLogs_CreatesLogsFolderAndAsksDesktopToOpenIt()
        ' The desktop folder is removed too, so an opened file left by an earlier run cannot
        ' satisfy the check.
        Clean("Logs", "desktop")
        Dim desktop = Directory.CreateDirectory(Path.Combine(Dir, "desktop")).FullName
        ' The script writes its first argument into a file named opened in the same folder.
        File.WriteAllText(Path.Combine(desktop, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & desktop & "/opened""" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(desktop, "xdg-open")).WaitForExit()
        Dim path0 = Environment.GetEnvironmentVariable("PATH")
        ' With that folder first on PATH, the tool finds this script as xdg-open; Finally puts the
        ' old PATH back for later tests.
        Environment.SetEnvironmentVariable("PATH", desktop & ":" & path0)
        Try
            Run(New Main, "btnShowLogs_Click")
        Finally
            Environment.SetEnvironmentVariable("PATH", path0)
        End Try
        Assert.True(Directory.Exists(Path.Combine(Dir, "Logs")))
        Dim opened = Path.Combine(desktop, "opened")
        ' The opener runs as a separate process, so the test polls up to 50 times at 100 ms, about
        ' five seconds, for a non-empty file.
        For i = 1 To 50
            If File.Exists(opened) AndAlso File.ReadAllText(opened).Length > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(Path.Combine(Dir, "Logs"), File.ReadAllText(opened).Trim())
    End Sub

    <Fact>
    Public Sub ManualAndInternetRegistration_AreRefused()
        Clean("license.xml")
        Setting("Prefix") = Environment.MachineName
        Dim f As New LicenseForm
        Using a As New Answerer
            ' Each registration dialog is filled once per instance when it shows; clicking
            ' Register closes the manual one with OK through its DialogResult.
            a.Forms(GetType(ManualRegForm)) = Sub(d)
                                                  Ctl(Of TextBox)(d, "LicenseKeyBox").Text = "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY"
                                                  Ctl(Of TextBox)(d, "ActivationKeyBox").Text = "ATTIVAZIONE"
                                                  ' This replaces the hardware ID the form prefilled,
                                                  ' and the form returns it trimmed.
                                                  Ctl(Of TextBox)(d, "HardwareIdBox").Text = "0123456789ABCDEF0123"
                                                  Ctl(Of Button)(d, "RegisterButton").PerformClick()
                                              End Sub
            a.Forms(GetType(InternetRegForm)) = Sub(d)
                                                    Ctl(Of TextBox)(d, "LicenseKeyBox").Text = "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY"
                                                    Ctl(Of Button)(d, "RegisterButton").PerformClick()
                                                End Sub
            ' Manual registration is clicked, the step waits until Exit is enabled, then internet
            ' registration is clicked; when the last step returns True, Drive closes the form.
            Drive(f,
                  Function()
                      Ctl(Of Button)(f, "ManualRegButton").PerformClick()
                      Return True
                  End Function,
                  Function() Ctl(Of Button)(f, "ExitButton").Enabled,
                  Function()
                      Ctl(Of Button)(f, "InternetRegButton").PerformClick()
                      Return True
                  End Function)
            Assert.Equal("Licenza non valida", Ctl(Of Label)(f, "RegistrationStatusLabel").Text)
            Assert.Equal("Hardware ID non valido", Ctl(Of Label)(f, "LicenseStatusLabel").Text)
            ' The error box is matched by its start only.
            Assert.Contains(a.Messages, Function(s) s.StartsWith("Errore durante l'attivazione del software."))
        End Using
        ' Both refusals must leave the shared licence flag False and write no license.xml.
        Assert.False(Main.isLicenseValid)
        Assert.False(File.Exists(Path.Combine(Dir, "license.xml")))
    End Sub

    <Fact>
    Public Sub ModuleManager_ListsHotelModuleAndRefusesManualKey()
        Setting("Prefix") = Environment.MachineName
        ' The hotel key and flag are statics on Main, so Finally resets them before later tests
        ' run.
        Main.ModHotelLicenseKey = "HOTEL-00001"
        Main.ModHotelEnabled = True
        Try
            Dim f As New ModuleManagerForm
            Using a As New Answerer
                ' Only the two keys are typed; the hardware box keeps whatever the form put in it.
                a.Forms(GetType(ManualRegForm)) = Sub(d)
                                                      Ctl(Of TextBox)(d, "LicenseKeyBox").Text = "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY"
                                                      Ctl(Of TextBox)(d, "ActivationKeyBox").Text = "ATTIVAZIONE"
                                                      Ctl(Of Button)(d, "RegisterButton").PerformClick()
                                                  End Sub
                Drive(f,
                      Function()
                          Ctl(Of Button)(f, "ManualModuleButton").PerformClick()
                          Return True
                      End Function,
                      Function() a.Messages.Contains("Codice licenza non valido."))
                ' The module list is the grid's DataTable, and it must hold exactly one row: the
                ' hotel module with its key.
                Dim rows = CType(Ctl(Of DevExpress.XtraGrid.GridControl)(f, "GridControl1").DataSource, DataTable).Rows
                Assert.Equal("HOTEL-00001", rows(0)("Codice"))
                Assert.Equal(1, rows.Count)
            End Using
        Finally
            Main.ModHotelLicenseKey = Nothing
            Main.ModHotelEnabled = False
        End Try
    End Sub

    <Fact>
    Public Sub HotelSettings_SavedAndReadBack()
        ' Without modhotel.xml, loading creates one with RoomManagement False, which is checked
        ' before anything is saved.
        Clean("modhotel.xml")
        Using a As New Answerer
            Dim f As New ConfHotel
            Run(f, "ConfHotel_Load")
            Assert.Equal("False", Xml("modhotel.xml").Tables("configuration").Rows(0)("RoomManagement"))
            Ctl(Of CheckBox)(f, "PurgeDbCheckBox").Checked = True
            Ctl(Of TextEdit)(f, "PurgeDbTextEdit").EditValue = "45"
            Ctl(Of CheckBox)(f, "RoomManagementCheckBox").Checked = True
            Run(f, "btnSave_Click")
            Assert.Contains("Impostazioni salvate correttamente.", a.Messages)
        End Using
        Dim g As New ConfHotel
        Run(g, "ConfHotel_Load")
        Assert.True(Ctl(Of CheckBox)(g, "PurgeDbCheckBox").Checked)
        Assert.Equal("45", Ctl(Of Control)(g, "PurgeDbTextEdit").Text)
        Assert.True(Ctl(Of CheckBox)(g, "RoomManagementCheckBox").Checked)
        ' A days field left empty is saved as 0 and the file stays whole.
        Using a As New Answerer
            ' A new Answerer starts with an empty Messages list, so the success text found here
            ' comes from this second save.
            Ctl(Of TextEdit)(g, "PurgeDbTextEdit").EditValue = ""
            Run(g, "btnSave_Click")
            Assert.Contains("Impostazioni salvate correttamente.", a.Messages)
        End Using
        Assert.Equal("0", Xml("modhotel.xml").Tables("configuration").Rows(0)("DBDaysToKeep"))
    End Sub

End Class
