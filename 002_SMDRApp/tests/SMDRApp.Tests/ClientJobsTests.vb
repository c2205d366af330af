Imports Xunit

''' <summary>I lavori del client dall'avvio, contro il database e il socket di controllo del servizio.</summary>
Public Class ClientJobsTests

    ''' <summary>Primo avvio senza config.xml; la configurazione salvata porta RivID e FMask del servizio e un avvio seguente la legge.</summary>
    <Fact>
    Public Sub FirstStartSavesTheConfigurationAndALaterStartReadsIt()
        Dim cfgPath As String = ServiceFixture.NewUserFolder()
        Dim m As Main
        Using d As New DialogDriver(Sub(f)
                                        Dim cf = CType(f, ConfigurationForm)
                                        cf.txtDBPath.Text = ServiceFixture.DbPath
                                        cf.txtSvcIP.Text = "127.0.0.1"
                                        cf.txtSvcPort.Text = CStr(ServiceFixture.Port)
                                        cf.btnTest.PerformClick()
                                        cf.btnSave.PerformClick()
                                    End Sub)
            m = New Main()
            Assert.Equal({"MessageBox", "ConfigurationForm", "MessageBox"}, d.Forms)
        End Using
        Assert.Equal(cfgPath, Main.configPath.Replace("\", "/"))
        Assert.Equal("42", ServiceFixture.Saved(cfgPath, "RivID"))
        Assert.True(A.CFM.VerifyMd5Hash(Security.Cryptography.MD5.Create(), A.CFM.GetMachineId() & "NOFEATURES", ServiceFixture.Saved(cfgPath, "FMask")))
        Assert.Equal(ServiceFixture.DbPath, Main.DB_PATH)
        m.Dispose()
        Using d As New DialogDriver()
            m = New Main()
            Assert.Empty(d.Forms)
        End Using
        Assert.Equal(CStr(ServiceFixture.Port), Main.SERVERPORT)
        m.Dispose()
    End Sub

    ''' <summary>La griglia mostra le chiamate scritte dal servizio e si aggiorna quando il servizio ne segnala una nuova; la barra di stato dà lo stato del servizio.</summary>
    <Fact>
    Public Sub GridShowsTheServiceCallsAndRefreshesOnNewOnes()
        ServiceFixture.AddCall("201", "0583123456", 2, 0, Date.Now.AddSeconds(-20))
        ServiceFixture.AddCall("202", "3331234567", 1, 3, Date.Now.AddSeconds(-10))
        ServiceFixture.AddCall("203", "0583999999", 2, 0, Date.Today.AddDays(-3))
        ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml())
        Using d As New DialogDriver(), m As New Main()
            m.Show()
            Dim today As Integer = CInt(Rows(ServiceFixture.DbPath, "SELECT COUNT(*) FROM Calls WHERE DateTime >= @p0", Date.Today).Rows(0)(0))
            Assert.True(DialogDriver.Pump(Function() m.GridView1.RowCount = today AndAlso m.StatusLabel.Text = "Stato servizio: OK"), m.StatusLabel.Text)
            Assert.True(today < CInt(Rows(ServiceFixture.DbPath, "SELECT COUNT(*) FROM Calls").Rows(0)(0)))
            Assert.Equal("3331234567", m.GridView1.GetRowCellValue(0, "DialNumber"))
            ServiceFixture.AddCall("201", "0612345678", 2, 1)
            Assert.True(DialogDriver.Pump(Function() m.GridView1.RowCount = today + 1))
            Assert.Equal("0612345678", m.GridView1.GetRowCellValue(0, "DialNumber"))
        End Using
    End Sub

    ''' <summary>La finestra informazioni, aperta dal pulsante Info, mostra versione e codice rivenditore.</summary>
    <Fact>
    Public Sub InfoWindowShowsVersionAndResellerCode()
        ServiceFixture.NewUserFolder(ServiceFixture.ConfigXml())
        Dim texts As New List(Of String)
        Using d As New DialogDriver(Sub(f)
                                   texts.AddRange(f.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                   f.Close()
                               End Sub), m As New Main()
            m.BarInfo.PerformClick()
        End Using
        Assert.Contains("SMDRApp Client - versione " & GetType(Main).Assembly.GetName().Version.ToString(), texts)
        Assert.Contains("Codice rivenditore: 42", texts)
    End Sub
End Class
