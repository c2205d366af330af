Imports System.Data.Sql
Imports System.Data.SqlServerCe
Imports DevExpress.XtraGrid.Columns
Imports System.IO
Imports DevExpress.XtraGrid.Views.Base
Imports System.Runtime.InteropServices
Imports System.Xml
Imports DevExpress.XtraEditors


Imports System.Data
Imports System.Text
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars
Imports DevExpress
Imports DevExpress.LookAndFeel
Imports DevExpress.Data
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraReports.UI
Imports System.Threading
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Drawing.Printing
Imports DevExpress.XtraCharts

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared fields hold one value for every Main instance.
    ''' </summary>
    Private startFirstTime As Boolean 'Prima esecuzione
    Private initTwo As Boolean
    Private configurationForm As ConfigurationForm
    Private Infos As InfoForm
    Private durataa As Integer ' durata relativa 
    Private reportLink As PrintableComponentLink 'componente di esportazione

    Private Sub DataA_EditValueChanged(sender As Object, e As EventArgs) Handles DataA.EditValueChanged
        If DataA.EditValue IsNot Nothing Then
            If _endDate.HasValue Then
                ' An emptied end date, or one different from the newest call, marks the filters
                ' for update; an end date equal to _endDate counts as unchanged.
                If CStr(DataA.EditValue) = String.Empty Then
                    _endDateChanged = True
                Else
                    If CDate(DataA.EditValue) <> _endDate.Value Then
                        _endDateChanged = True
                    End If
                End If
            Else
                _endDateChanged = True
            End If

            ' An empty or null start date skips the check; when start is after end the user is
            ' only warned and the filter is kept.
            If CStr(dataDa.EditValue) <> String.Empty Then
                If CStr(DataA.EditValue) <> String.Empty Then
                    If CDate(dataDa.EditValue) > CDate(DataA.EditValue) Then
                        MessageBox.Show("Attenzione, la data di inizio ricerca è posteriore alla data di fine ricerca. Non verrà filtrata alcuna chiamata.", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            End If

        Else
            If _endDate.HasValue Then
                _endDateChanged = True
            End If
        End If
    End Sub

    Private Sub ModificaConfigurazioneToolStripButton_ItemClick(sender As Object, e As ItemClickEventArgs) Handles butConfigurazione.ItemClick
        If configurationForm Is Nothing Then
            configurationForm = New ConfigurationForm(_rivId)
        End If
        configurationForm.ShowDialog()

        If configurationForm.SettingsChanged Then
            _dbPath = configurationForm.DBPath
            _serverIp = configurationForm.SVC_IP
            _serverPort = configurationForm.SVC_Port
            _rivId = configurationForm.RIVID
            _fMask = CType(configurationForm.FMASK, String)

            ' The new settings are applied before the status is reset and before filters, columns
            ' and calls are reloaded from them.
            ApplyConfiguration()
            StatusLabel.Image = Nothing
            ' The placeholder stays until the next timer tick sets the real state.
            StatusLabel.Text = "..."
            Me.Refresh()

            UpdateFilters()
            AdjustGridColumns()
            UpdateCalls()
            If _autoOpenMH And _modHotelForm IsNot Nothing Then
                _modHotelForm.updateData()
            End If

        End If
        ' The dialog is dropped after each use, so the next one is built with the current _rivId.
        configurationForm = Nothing
    End Sub

    ''' <summary>
    ''' The status value is also the image index; values other than 0, 1 and 2 leave the status
    ''' strip unchanged.
    ''' </summary>
    Private Sub ChangeStatus(ByVal status As Integer)
        Select Case status
            Case 0 'Impossibile connettersi
                StatusLabel.Image = StatusImageList.Images(0)
                StatusLabel.Text = "Servizio non in esecuzione o non raggiungibile"
            Case 1 'Servizio in esecuzione
                StatusLabel.Image = StatusImageList.Images(1)
                StatusLabel.Text = "Stato servizio: OK"
            Case 2 'Servizio in esecuzione, centralino non connesso
                StatusLabel.Image = StatusImageList.Images(2)
                StatusLabel.Text = "Stato servizio: Non connesso al centralino"

        End Select
    End Sub
    Private Sub Timer_Tick() 'Funzione che legge periodicamente se ci sono nuove chiamate da aggiungere alla griglia
        Dim serviceStatus As Nullable(Of Boolean) = False 'Stato Servizio SMDR
        Dim rivStatus As Nullable(Of Integer)
        Dim query As String 'Query SQL
        Dim serverFmask As String ' Maschera formato RS232
        Dim datiCambiati As Boolean = False 'flag per variazione dati
        Dim results As List(Of Nullable(Of Long))
        If Me.IsDisposed Then Exit Sub 'Finestra chiusa: il timer non si riarma

        serviceStatus = CSC.CheckConnection(_serverIp, _serverPort)

        If serviceStatus.HasValue Then
            If initTwo Then
                'Controllo consistenza file di configurazione
                If startFirstTime Then
                    rivStatus = CSC.GetRivfound(_serverIp, _serverPort)
                    serverFmask = CSC.GetFmask(_serverIp, _serverPort)
                    Dim privacy As Boolean? = CSC.GetPrivacyMask(_serverIp, _serverPort)
                    If privacy.HasValue Then _privacyMask = privacy.Value
                    Dim changes As Boolean = False

                    If rivStatus IsNot Nothing Then
                        If _rivId Is Nothing OrElse rivStatus <> _rivId Then 'controllo ID rilevatore	 
                            _rivId = rivStatus
                            changes = True
                        End If
                    End If

                    If serverFmask IsNot Nothing Then
                        If serverFmask <> _fMask Then
                            _fMask = serverFmask
                            changes = True
                        End If
                    End If

                    If changes Then 'Se la maschera o l'ID cambiano aggiorno questi dati nel file di configurazione
                        SaveConfiguration()
                        ApplyConfiguration()
                    End If
                End If

                results = CSC.NewCalls(_serverIp, _serverPort, ModHotel)
                If results IsNot Nothing Then
                    Dim id = results(0)
                    Dim rowID = results(1)
                    If id IsNot Nothing Then
                        If lastID IsNot Nothing Then
                            ' The grid reloads only when the id grows; an equal or smaller id
                            ' leaves lastID and the grid unchanged.
                            If id > lastID Then
                                datiCambiati = True
                                lastID = CInt(id)
                            End If
                        Else
                            datiCambiati = True
                            lastID = CInt(id)
                        End If
                    End If

                    ' The hotel form gets the row id on every poll that returns one, even when no
                    ' new call id was seen.
                    If ModHotel AndAlso rowID IsNot Nothing AndAlso _modHotelForm IsNot Nothing Then
                        _modHotelForm.checkDataUpdate(CLng(rowID))
                    End If
                End If
            End If
        End If

        ' 0 means CheckConnection returned no value, 1 means the service is connected to the
        ' exchange, 2 means the service answered but is not connected.
        _statusConn = 0
        If serviceStatus.HasValue Then
            If serviceStatus.Value = True Then
                _statusConn = 1 'Online e collegato
            Else
                _statusConn = 2 'Online ma non collegato
            End If
        End If

        ' The timer callback runs on a thread-pool thread, so grid and status-bar updates are
        ' marshalled to the UI thread with Invoke; if the form is already disposed, Invoke throws
        ' and the exception is swallowed.
        Dim x As New changeStatusBarDelegate(AddressOf ChangeStatus)
        Try
            Me.Invoke(x, _statusConn)
        Catch moreEx As Exception
            ' Handle ObjectDisposedException, PS. You 
            ' have to handle General exceptions too. 
        End Try

        ' The flag is cleared after the first tick whatever the connection state, so the
        ' configuration consistency check above runs only if that first tick reached the service
        ' with initTwo set.
        If startFirstTime Then
            If ModHotel And _autoOpenMH Then
                Dim y As New OpenModHotelDelegate(AddressOf OpenModHotelForm)
                Try
                    Me.Invoke(y)
                Catch moreEx As Exception
                    ' Handle ObjectDisposedException, PS. You 
                    ' have to handle General exceptions too. 
                End Try
            End If

            startFirstTime = False
        End If

        If ModHotel AndAlso _modHotelForm IsNot Nothing Then
            _modHotelForm.updateStatus()
        End If

        If datiCambiati Then
            Dim z As New updateCallsDelegate(AddressOf UpdateCalls)
            Try
                Me.Invoke(z)
            Catch moreEx As Exception
                ' Handle ObjectDisposedException, PS. You 
                ' have to handle General exceptions too. 
            End Try
        End If

        ' The timer is re-armed only here, as a one-shot due 3000 ms after this tick finishes, so
        ' ticks never overlap and the gap is measured from the end of the previous tick.
        UpdCallsTimer.Change(3000, Threading.Timeout.Infinite)


    End Sub
    Private Sub SaveConfiguration()
        Dim xmlWriter As XmlTextWriter
        ' The configuration file is overwritten as a whole in UTF-8.
        xmlWriter = New Xml.XmlTextWriter(configPath, System.Text.Encoding.UTF8)
        xmlWriter.WriteStartDocument(True)
        xmlWriter.Formatting = Xml.Formatting.Indented
        xmlWriter.Indentation = 4
        xmlWriter.WriteStartElement("configuration")

        xmlWriter.WriteStartElement("Database")
        xmlWriter.WriteString(_dbPath)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("ServerIP")
        xmlWriter.WriteString(_serverIp)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("ServerPort")
        xmlWriter.WriteString(_serverPort)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("RivID")
        ' RivID and FMask are written as empty elements when they have no value.
        If _rivId IsNot Nothing Then
            xmlWriter.WriteString(CStr(CInt(_rivId)))
        End If
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("FMask")
        If _fMask IsNot Nothing Then
            xmlWriter.WriteString(_fMask)
        End If
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("AutoOpenMH")
        ' CStr writes the Boolean as True or False.
        xmlWriter.WriteString(CStr(_autoOpenMH))
        xmlWriter.WriteEndElement()

        xmlWriter.WriteEndElement()
        xmlWriter.WriteEndDocument()
        xmlWriter.Close()
        xmlWriter = Nothing
    End Sub

    Private Sub ReadInfo(sender As Object, e As ItemClickEventArgs) Handles BarInfo.ItemClick
        If Infos Is Nothing Then
            Infos = New InfoForm(_rivId)
        End If
        Infos.ShowDialog()

        Infos = Nothing
    End Sub

    Private Sub ApriMH_ItemClick(sender As Object, e As ItemClickEventArgs) Handles butModHotel.ItemClick
        butModHotel.Enabled = False
        ' The button stays disabled for one double-click interval while DoEvents drains queued
        ' clicks, so a double click opens the window only once.
        System.Threading.Thread.Sleep(SystemInformation.DoubleClickTime)
        Application.DoEvents()
        butModHotel.Enabled = True
        OpenModHotelForm()
    End Sub
    Sub OpenModHotelForm()
        If _modHotelForm Is Nothing Then
            _modHotelForm = New ModHotelForm()
        End If

        AddHandler _modHotelForm.FormClosed, AddressOf ChiudiModHotel
        _modHotelForm.Show()
        _modHotelForm.BringToFront()

    End Sub
    ''' <summary>
    ''' Clearing the reference on close makes the next open build a new window.
    ''' </summary>
    Private Sub ChiudiModHotel() 'Form avanzamento mod hotel
        _modHotelForm = Nothing
    End Sub

    Private Sub GridView_CustomSummaryCalculate(sender As Object, e As DevExpress.Data.CustomSummaryEventArgs) Handles GridView1.CustomSummaryCalculate



        ' Start resets the running total so each summary pass begins from zero.
        If e.SummaryProcess = CustomSummaryProcess.Start Then Durataa = 0
        If e.SummaryProcess = CustomSummaryProcess.Calculate Then
            Durataa += e.FieldValue
        End If
        If e.SummaryProcess = CustomSummaryProcess.Finalize Then
            ' The total is kept in seconds and hours are not wrapped at 24, so 3725 s shows as
            ' 01:02:05 and 90000 s (1 day 1 h) shows as 25:00:00.
            Dim time As TimeSpan = TimeSpan.FromSeconds(Convert.ToInt32(Durataa))
            e.TotalValue = String.Format("{0:D2}:{1:D2}:{2:D2}", time.Days * 24 + time.Hours, time.Minutes, time.Seconds)
        End If
    End Sub

    Private Sub reportLink_CreateMarginalFooterArea(sender As Object, e As CreateAreaEventArgs)
        Dim data As PageInfoBrick = Nothing
        Dim pages As TextBrick = Nothing
        Dim r As RectangleF = New RectangleF()
        Dim pageInfoSize As Size = New Size()

        Try
            Dim allPagesInfoText As String = String.Format("Elaborato il: {0:g}", DateTime.Now)
            pageInfoSize = e.Graph.MeasureString(allPagesInfoText).ToSize()
            ' Both footer lines are right-aligned and sized by measuring the date text, so the
            ' page-count line gets the same width and sits 20 units lower.
            Dim specPoint1 As PointF = New PointF((e.Graph.ClientPageSize.Width - pageInfoSize.Width), 0)
            r = New RectangleF(specPoint1, pageInfoSize)
            r = e.Graph.DefaultBrickStyle.InflateBorderWidth(r, GraphicsDpi.Pixel)
            ' DrawPageInfo fills in the date itself; the DateTime.Now string above is used only to
            ' measure the width.
            data = e.Graph.DrawPageInfo(PageInfo.DateTime, "Elaborato il: {0:g}", e.Graph.ForeColor, r, BorderSide.None)
            Dim specPoint2 As PointF = New PointF((e.Graph.ClientPageSize.Width - pageInfoSize.Width), 20)
            r = New RectangleF(specPoint2, pageInfoSize)
            r = e.Graph.DefaultBrickStyle.InflateBorderWidth(r, GraphicsDpi.Pixel)
            pages = e.Graph.DrawPageInfo(PageInfo.NumberOfTotal, "Pagina {0} di {1}", e.Graph.ForeColor, r, BorderSide.None)
        Catch ex As Exception
        End Try
    End Sub

    Private Function CreateImageControl() As XRPictureBox
        Dim xrPictureBox1 As New XRPictureBox()

        xrPictureBox1.BackColor = Color.Transparent
        xrPictureBox1.Borders = BorderSide.None

        xrPictureBox1.Image = My.Resources.icona
        xrPictureBox1.Size = New Size(48, 48)
        xrPictureBox1.Sizing = ImageSizeMode.Squeeze

        ' Uses the image's own height, not the 48x48 box, so the bottom of the picture sits on the
        ' top margin; with a 100 top margin and a 48-pixel image, y is 52.
        xrPictureBox1.Location = New Point(8, reportLink.Margins.Top - xrPictureBox1.Image.Size.Height)
        Return xrPictureBox1
    End Function

    Private Sub ExportaTutto_ItemClick(sender As Object, e As ItemClickEventArgs) Handles butExportCsv.ItemClick

        SaveFileDialog1.Filter = "CSV File|*.csv"
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.ShowDialog()
        ' An empty file name means no file was chosen.
        If SaveFileDialog1.FileName <> "" Then
            GridView1.ExportToCsv(SaveFileDialog1.FileName)
            MessageBox.Show("Esportazione completata", "", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub Main_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Init()
    End Sub

    Private connString As String 'Stringa di connessione al database
    Private _startDate As Nullable(Of DateTime) 'Data di inizio applicata al caricamento delle chiamate
    Private _endDate As Nullable(Of DateTime) 'Data di fine applicata al caricamento delle chiamate
    Private _startDateChanged As Boolean 'Data di inizio cambiata, da applicare
    Private _endDateChanged As Boolean 'Data di fine cambiata, da applicare
    Private isTopFilterBarVisible As Boolean 'Stato del pulsante "Aggiorna chiamate"

    ''' <summary>
    ''' Alla prima visualizzazione i filtri tornano allo stato iniziale (dal giorno corrente, tutto
    ''' spuntato), il che carica le chiamate; poi parte il timer, il cui primo giro controlla anche
    ''' RivID e FMask col servizio.
    ''' </summary>
    Private Sub Init()
        resetDates()
        AdjustGridColumns()
        startFirstTime = True
        initTwo = True
        UpdCallsTimer.Change(0, Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Applica la configurazione: il database indicato diventa quello di tutte le letture (con il suo
    ''' elenco di interni) e la maschera FMask decide il modulo hotel. Dal timer cambiano solo RivID e
    ''' FMask, quindi il database e gli interni restano quelli caricati.
    ''' </summary>
    Private Sub ApplyConfiguration()
        If Not InvokeRequired Then LoadExtensions()
        CheckModHotel()
    End Sub

    ''' <summary>
    ''' Carica dal database le chiamate dell'intervallo di date applicato: senza date tutte, con una
    ''' sola data da quella in poi o fino a quella, con la griglia sospesa durante il caricamento. False se
    ''' il database non si è potuto leggere.
    ''' </summary>
    Private Function UpdateFilters() As Boolean
        GridView1.BeginUpdate()
        Try
            If _startDate.HasValue AndAlso _endDate.HasValue Then
                CallsTableAdapter.FillByDataDaDataA(DatabaseDataSet.Calls, _startDate, _endDate)
            ElseIf _startDate.HasValue Then
                CallsTableAdapter.FillByDataDa(DatabaseDataSet.Calls, _startDate)
            ElseIf _endDate.HasValue Then
                CallsTableAdapter.FillByDataA(DatabaseDataSet.Calls, _endDate)
            Else
                CallsTableAdapter.Fill(DatabaseDataSet.Calls)
            End If
            Return True
        Catch ex As Exception
            StatusLabel.Text = "Lettura del database non riuscita: " & ex.Message
            Return False
        Finally
            GridView1.EndUpdate()
        End Try
    End Function

    ''' <summary>
    ''' Ricarica le chiamate quando il servizio ne segnala di nuove. Se il database non si legge (ad
    ''' esempio perché il servizio lo sta scrivendo) LastID si azzera e il controllo seguente riprova.
    ''' </summary>
    Private Sub UpdateCalls()
        If Not UpdateFilters() Then LastID = Nothing
    End Sub

    ''' <summary>
    ''' Adatta la larghezza delle colonne al loro contenuto.
    ''' </summary>
    Private Sub AdjustGridColumns()
        GridView1.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Intestazione della stampa della griglia: il titolo in alto a sinistra.
    ''' </summary>
    Private Sub reportLink_CreateMarginalHeaderArea(sender As Object, e As CreateAreaEventArgs)
        e.Graph.DrawString("SMDRApp - Dettaglio chiamate", e.Graph.ForeColor, New RectangleF(0, 0, e.Graph.ClientPageSize.Width, 20), BorderSide.None)
    End Sub

    Private Delegate Sub OpenModHotelDelegate()
    Public Delegate Sub changeStatusBarDelegate(ByVal status As Integer)
    Public Delegate Sub updateCallsDelegate()

End Class
