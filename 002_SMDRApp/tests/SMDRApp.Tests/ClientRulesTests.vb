Imports Xunit
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>Le regole su cui poggiano avvio, configurazione, griglia e stato.</summary>
Public Class ClientRulesTests

    Private Shared Function Mask(feature As String) As String
        Return A.CFM.GetMd5Hash(Security.Cryptography.MD5.Create(), A.CFM.GetMachineId() & feature)
    End Function

    ' --- Socket di controllo (CSC) ---

    <Fact>
    Public Sub Csc_SpeaksTheServiceControlSocket()
        Dim ip As String = "127.0.0.1", port As String = CStr(ServiceFixture.Port)
        Try
            Assert.True(CSC.CheckConnection(ip, port))
            Svc.PBXCONNECTED = False
            Assert.False(CSC.CheckConnection(ip, port))
            Assert.Null(CSC.CheckConnection(ip, CStr(ServiceFixture.FreePort())))
            Assert.Equal(42, CSC.GetRivfound(ip, port))
            Svc.RIVID = Nothing
            Assert.Null(CSC.GetRivfound(ip, port))
            Assert.Equal(Mask("NOFEATURES"), CSC.GetFmask(ip, port))
            Svc.ModHotelEnabled = True
            Assert.Equal(Mask("MODHOTELENABLED"), CSC.GetFmask(ip, port))
            Svc.LastDBID = 77
            Svc.LastTS = 123456
            Assert.Equal(New Long?() {77, Nothing}, CSC.NewCalls(ip, port, False))
            Assert.Equal(New Long?() {77, 123456}, CSC.NewCalls(ip, port, True))
            Svc.LastDBID = Nothing
            Assert.Equal(New Long?() {Nothing, 123456}, CSC.NewCalls(ip, port, True))
            Assert.Null(CSC.NewCalls(ip, CStr(ServiceFixture.FreePort()), False))
        Finally
            Svc.PBXCONNECTED = True
            Svc.RIVID = 42
            Svc.ModHotelEnabled = False
        End Try
    End Sub

    ' --- Avvio e controllo periodico ---

    ''' <summary>Un config.xml senza RivID né FMask si legge; il primo controllo adotta quelli del servizio e li salva.</summary>
    <Fact>
    Public Sub Start_AdoptsTheServiceRivIdAndFMaskAndSavesThem()
        Dim cfg As String = ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml(rivId:="", fmask:=""))
        Dim saved = Function()
                        Try
                            Dim t As String = File.ReadAllText(cfg)
                            Return t.Contains("<RivID>42</RivID>") AndAlso t.Contains("<FMask>" & Mask("NOFEATURES") & "</FMask>")
                        Catch ex As IOException
                            Return False
                        End Try
                    End Function
        Using d As New DialogDriver(), m As New Main()
            m.Show()
            Assert.True(DialogDriver.Pump(saved))
        End Using
    End Sub

    ''' <summary>La barra di stato: servizio attivo ma non collegato al centralino (2) o non raggiungibile (0).</summary>
    <Theory>
    <InlineData(True, "Stato servizio: Non connesso al centralino", "2")>
    <InlineData(False, "Servizio non in esecuzione o non raggiungibile", "0")>
    Public Sub StatusBar_ShowsTheServiceState(reachable As Boolean, text As String, state As String)
        ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml(port:=If(reachable, -1, ServiceFixture.FreePort())))
        Svc.PBXCONNECTED = False
        Try
            Using d As New DialogDriver(), m As New Main()
                m.Show()
                Assert.True(DialogDriver.Pump(Function() m.StatusLabel.Text = text), m.StatusLabel.Text)
                Assert.Equal(state, Main.STATUS_CONN)
            End Using
        Finally
            Svc.PBXCONNECTED = True
        End Try
    End Sub

    ' --- Configurazione ---

    ''' <summary>Si salva solo dopo una verifica riuscita di un database della versione richiesta (6).</summary>
    <Fact>
    Public Sub Configuration_SaveNeedsADatabaseOfTheRequiredVersion()
        Dim old As String = ServiceFixture.Dir & "old.sdf"
        File.Copy(ServiceFixture.DbPath, old, True)
        Using c As New Data.SqlServerCe.SqlCeConnection("Data Source=""" & old & """")
            c.Open()
            Call New Data.SqlServerCe.SqlCeCommand("UPDATE DBInfo SET Ver = 5", c).ExecuteNonQuery()
        End Using
        Assert.True(A.CFM.CheckDatabase(ServiceFixture.DbPath, True))
        Assert.False(A.CFM.CheckDatabase(old, True))
        Assert.False(A.CFM.CheckDatabase(ServiceFixture.Dir & "missing.sdf", True))
        Using d As New DialogDriver(), cf As New ConfigurationForm(Nothing)
            cf.Show()
            cf.txtSvcIP.Text = "127.0.0.1"
            cf.txtSvcPort.Text = CStr(ServiceFixture.Port)
            For Each db In {old, ServiceFixture.Dir & "missing.sdf", ServiceFixture.DbPath}
                cf.txtDBPath.Text = db
                cf.btnTest.PerformClick()
                Assert.Equal(db = ServiceFixture.DbPath, cf.btnSave.Enabled)
            Next
            Assert.Equal({"MessageBox", "MessageBox"}, d.Forms)
            cf.btnSave.Enabled = False
        End Using
    End Sub
End Class
