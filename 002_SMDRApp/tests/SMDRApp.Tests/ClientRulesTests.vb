Imports Xunit
Imports Svc = SMDRAppSvc.SMDRAppSvc

''' <summary>Le regole su cui poggiano avvio, configurazione, griglia e stato.</summary>
Public Class ClientRulesTests

    ' --- Avvio e controllo periodico ---

    ''' <summary>
    ''' Un config.xml senza RivID né FMask si legge; il primo controllo adotta quelli del servizio e li salva. La verifica
    ''' del modulo hotel del client (come CheckModHotel) accetta la maschera solo se il servizio ha il modulo abilitato.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Start_AdoptsTheServiceRivIdAndFMaskAndSavesThem(modHotel As Boolean)
        Dim cfg As String = ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml(rivId:="", fmask:=""))
        Svc.ModHotelEnabled = modHotel
        Try
            Using d As New DialogDriver(), m As New Main()
                m.Show()
                Assert.True(DialogDriver.Pump(Function() ServiceFixture.Saved(cfg, "FMask") IsNot Nothing))
            End Using
        Finally
            Svc.ModHotelEnabled = False
        End Try
        Assert.Equal("42", ServiceFixture.Saved(cfg, "RivID"))
        Assert.Equal(modHotel, A.CFM.VerifyMd5Hash(Security.Cryptography.MD5.Create(), A.CFM.GetMachineId() & "MODHOTELENABLED", ServiceFixture.Saved(cfg, "FMask")))
    End Sub

    ''' <summary>La barra di stato: servizio attivo ma non collegato al centralino (2) o non raggiungibile (0).</summary>
    <Theory>
    <InlineData(True, "Stato servizio: Non connesso al centralino", "2")>
    <InlineData(False, "Servizio non in esecuzione o non raggiungibile", "0")>
    Public Sub StatusBar_ShowsTheServiceState(reachable As Boolean, text As String, state As String)
        ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml(port:=If(reachable, -1, FreePort())))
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
        Rows(old, "UPDATE DBInfo SET Ver = 5")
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
                ' L'esito si vede: quadrato verde se riuscita, rosso se no.
                Assert.Equal(If(db = ServiceFixture.DbPath, Drawing.Color.Green, Drawing.Color.Red).ToArgb(), CType(cf.imgCheckDB.Image, Drawing.Bitmap).GetPixel(8, 8).ToArgb())
            Next
            Assert.Equal({"MessageBox", "MessageBox"}, d.Forms)
            cf.btnSave.Enabled = False
        End Using
    End Sub
End Class
