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
    Shared serverDBPath As String 'Percorso al file di database sul server
    Shared serverIP As String 'IP del server
    Shared serverPort As String 'Porta sul server SVC SMDR
    Private startFirstTime As Boolean 'Prima esecuzione
    Private rivid As Nullable(Of Integer) 'ID rilevatore centralino
    Private fmask As String 'Maschera di formato dell'output RS232
    Private MHAutoOpen As Boolean 'Apertura automatica MH all'avvio 
    Private lastCall As Nullable(Of DateTime) 'Data chiamata più recente
    Private updateFilter As Boolean 'Controllo cambiamento filtri
    Private initTwo As Boolean
    Private configurationForm As ConfigurationForm
    Private Infos As InfoForm
    Private hotelForm As ModHotelForm ' Form per l'avanzamento mod Hotel
    Private initTimer As System.Threading.Timer 'Timer specifica
    Private durataa As Integer ' durata relativa 
    Private reportLink As PrintableComponentLink 'componente di esportazione
    Shared status As Integer 'Stato del servizio SMDR
    Shared ModHotel As Boolean

    Friend WithEvents CallsView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents txtFilterStart As DevExpress.XtraBars.BarEditItem
    Friend WithEvents txtFilterEnd As DevExpress.XtraBars.BarEditItem
    Friend WithEvents StatusStrip As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnAvanzata As DevExpress.XtraBars.BarButtonItem

    Private Sub txtFilterEnd_EditValueChanged(sender As Object, e As EventArgs) Handles txtFilterEnd.EditValueChanged
        If txtFilterEnd.EditValue IsNot Nothing Then
            If lastCall.HasValue Then
                ' An emptied end date, or one different from the newest call, marks the filters
                ' for update; an end date equal to lastCall counts as unchanged.
                If CStr(txtFilterEnd.EditValue) = String.Empty Then
                    updateFilter = True
                Else
                    If CDate(txtFilterEnd.EditValue) <> lastCall.Value Then
                        updateFilter = True
                    End If
                End If
            Else
                updateFilter = True
            End If

            ' An empty or null start date skips the check; when start is after end the user is
            ' only warned and the filter is kept.
            If CStr(txtFilterStart.EditValue) <> String.Empty Then
                If CStr(txtFilterEnd.EditValue) <> String.Empty Then
                    If CDate(txtFilterStart.EditValue) > CDate(txtFilterEnd.EditValue) Then
                        MessageBox.Show("Attenzione, la data di inizio ricerca è posteriore alla data di fine ricerca. Non verrà filtrata alcuna chiamata.", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            End If

        Else
            If lastCall.HasValue Then
                updateFilter = True
            End If
        End If
    End Sub

    Private Sub ModificaConfigurazioneToolStripButton_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ModificaConfigurazioneToolStripButton.ItemClick
        If configurationForm Is Nothing Then
            configurationForm = New ConfigurationForm(rivid)
        End If
        configurationForm.ShowDialog()

        If configurationForm.SettingsChanged Then
            serverDBPath = configurationForm.DBPath
            serverIP = configurationForm.SVC_IP
            serverPort = configurationForm.SVC_Port
            rivid = configurationForm.RIVID
            fmask = CType(configurationForm.FMASK, String)

            ' The new settings are applied before the status is reset and before filters, columns
            ' and calls are reloaded from them.
            ApplyConfiguration()
            StatusStrip.Image = Nothing
            ' The placeholder stays until the next timer tick sets the real state.
            StatusStrip.Text = "..."
            Me.Refresh()

            UpdateFilters()
            AdjustGridColumns()
            UpdateCalls()
            If MHAutoOpen And hotelForm IsNot Nothing Then
                hotelForm.updateData()
            End If

        End If
        ' The dialog is dropped after each use, so the next one is built with the current rivid.
        configurationForm = Nothing
    End Sub

    ''' <summary>
    ''' The status value is also the image index; values other than 0, 1 and 2 leave the status
    ''' strip unchanged.
    ''' </summary>
    Private Sub ChangeStatus(ByVal status As Integer)
        Select Case status
            Case 0 'Impossibile connettersi
                StatusStrip.Image = StatusImageList.Images(0)
                StatusStrip.Text = "Servizio non in esecuzione o non raggiungibile"
            Case 1 'Servizio in esecuzione
                StatusStrip.Image = StatusImageList.Images(1)
                StatusStrip.Text = "Stato servizio: OK"
            Case 2 'Servizio in esecuzione, centralino non connesso
                StatusStrip.Image = StatusImageList.Images(2)
                StatusStrip.Text = "Stato servizio: Non connesso al centralino"

        End Select
    End Sub
    Private Sub Timer_Tick() 'Funzione che legge periodicamente se ci sono nuove chiamate da aggiungere alla griglia
        Dim serviceStatus As Nullable(Of Boolean) = False 'Stato Servizio SMDR
        Dim rivStatus As Nullable(Of Integer)
        Dim query As String 'Query SQL
        Dim serverFmask As String ' Maschera formato RS232
        Dim datiCambiati As Boolean = False 'flag per variazione dati
        Dim results As List(Of Nullable(Of Long))

        serviceStatus = CSC.CheckConnection(serverIP, serverPort)

        If serviceStatus.HasValue Then
            If initTwo Then
                'Controllo consistenza file di configurazione
                If startFirstTime Then
                    rivStatus = CSC.GetRivfound(serverIP, serverPort)
                    serverFmask = CSC.GetFmask(serverIP, serverPort)
                    Dim changes As Boolean = False

                    If rivStatus IsNot Nothing Then
                        If rivStatus <> rivid Then 'controllo ID rilevatore	 
                            rivid = rivStatus
                            changes = True
                        End If
                    End If

                    If serverFmask IsNot Nothing Then
                        If serverFmask <> fmask Then
                            changes = True
                        End If
                    End If

                    If changes Then 'Se la maschera o l'ID cambiano aggiorno questi dati nel file di configurazione
                        SaveConfiguration()
                        ApplyConfiguration()
                    End If
                End If

                results = CSC.NewCalls(serverIP, serverPort, ModHotel)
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
                    If ModHotel AndAlso rowID IsNot Nothing AndAlso hotelForm IsNot Nothing Then
                        hotelForm.checkDataUpdate(CLng(rowID))
                    End If
                End If
            End If
        End If

        ' 0 means CheckConnection returned no value, 1 means the service is connected to the
        ' exchange, 2 means the service answered but is not connected.
        status = 0
        If serviceStatus.HasValue Then
            If serviceStatus.Value = True Then
                status = 1 'Online e collegato
            Else
                status = 2 'Online ma non collegato
            End If
        End If

        ' The timer callback runs on a thread-pool thread, so grid and status-bar updates are
        ' marshalled to the UI thread with Invoke; if the form is already disposed, Invoke throws
        ' and the exception is swallowed.
        Dim x As New changeSatusBarDelegate(AddressOf ChangeStatus)
        Try
            Me.Invoke(x, status)
        Catch moreEx As Exception
            ' Handle ObjectDisposedException, PS. You 
            ' have to handle General exceptions too. 
        End Try

        ' The flag is cleared after the first tick whatever the connection state, so the
        ' configuration consistency check above runs only if that first tick reached the service
        ' with initTwo set.
        If startFirstTime Then
            If ModHotel And MHAutoOpen Then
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

        If ModHotel AndAlso hotelForm IsNot Nothing Then
            hotelForm.updateStatus()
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
        initTimer.Change(3000, Threading.Timeout.Infinite)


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
        xmlWriter.WriteString(serverDBPath)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("ServerIP")
        xmlWriter.WriteString(serverIP)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("ServerPort")
        xmlWriter.WriteString(serverPort)
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("RivID")
        ' RivID and FMask are written as empty elements when they have no value.
        If rivid IsNot Nothing Then
            xmlWriter.WriteString(CStr(CInt(rivid)))
        End If
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("FMask")
        If fmask IsNot Nothing Then
            xmlWriter.WriteString(fmask)
        End If
        xmlWriter.WriteEndElement()

        xmlWriter.WriteStartElement("AutoOpenMH")
        ' CStr writes the Boolean as True or False.
        xmlWriter.WriteString(CStr(MHAutoOpen))
        xmlWriter.WriteEndElement()

        xmlWriter.WriteEndElement()
        xmlWriter.WriteEndDocument()
        xmlWriter.Close()
        xmlWriter = Nothing
    End Sub

    Private Sub ReadInfo(sender As Object, e As ItemClickEventArgs) Handles btnInfo.ItemClick
        If Infos Is Nothing Then
            Infos = New InfoForm(rivid)
        End If
        Infos.ShowDialog()

        Infos = Nothing
    End Sub

    Private Sub ApriMH_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAvanzata.ItemClick
        btnAvanzata.Enabled = False
        ' The button stays disabled for one double-click interval while DoEvents drains queued
        ' clicks, so a double click opens the window only once.
        System.Threading.Thread.Sleep(SystemInformation.DoubleClickTime)
        Application.DoEvents()
        btnAvanzata.Enabled = True
        OpenModHotelForm()
    End Sub
    Sub OpenModHotelForm()
        If hotelForm Is Nothing Then
            hotelForm = New ModHotelForm()
        End If

        AddHandler hotelForm.FormClosed, AddressOf ChiudiModHotel
        hotelForm.Show()
        hotelForm.BringToFront()

    End Sub
    ''' <summary>
    ''' Clearing the reference on close makes the next open build a new window.
    ''' </summary>
    Private Sub ChiudiModHotel() 'Form avanzamento mod hotel
        hotelForm = Nothing
    End Sub

    Private Sub GridView_CustomSummaryCalculate(sender As Object, e As DevExpress.Data.CustomSummaryEventArgs) Handles CallsView.CustomSummaryCalculate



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

    Private Sub ExportaTutto_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnEsporta.ItemClick

        SaveFileDialog1.Filter = "CSV File|*.csv"
        SaveFileDialog1.ShowDialog()
        ' An empty file name means no file was chosen.
        If SaveFileDialog1.FileName <> "" Then
            CallsView.ExportToCsv(SaveFileDialog1.FileName)
            MessageBox.Show("Esportazione completata", "", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub Main_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Init()
    End Sub

    Private Delegate Sub OpenModHotelDelegate()
    Public Delegate Sub changeSatusBarDelegate(ByVal status As Integer)
    Public Delegate Sub updateCallsDelegate()

End Class
