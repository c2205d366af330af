' A settings form that keeps the auto-purge flag, the days-to-keep count and the room-management
' flag in modhotel.xml in the application's startup directory. On load it reads the file into the
' controls. If reading fails and the file exists, it warns the user and closes; if the file is
' absent, it writes a default file. Saving rewrites the whole file from the controls. Then, if the
' shared Main.SMDRService controller reports Running, it stops and restarts the service through
' two polling helpers.
Imports System.Xml
Imports System.ServiceProcess
Imports System.IO

Namespace SMDRApp_Service_Config
Public Class ConfHotel

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        PurgeDbCheckBox.Checked = False
        ' These defaults stay on screen when the file is missing and a default file is written,
        ' because that path does not read the file back; they match the defaults written.
        PurgeDbTextEdit.Text = "0"

    End Sub

    Private Sub ConfHotel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CloseButton.Focus()

        ' ReadConfiguration returns False both for a missing file and for a failed parse, so the
        ' File.Exists check below tells the two cases apart.
        If Not ReadConfiguration() Then
            Dim fPath As String = Application.StartupPath
            If File.Exists(fPath + "\modhotel.xml") Then
                MessageBox.Show("Errore durante la lettura delle impostazioni. " & _
                                "Potrebbe essere necessario cancellare manualmente il file modhotel.xml e reinserire " & _
                                "manualmente le impostazioni relative i costi delle chiamate.", "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            Else
                If Not WriteDefaultConfiguration() Then
                    MessageBox.Show("Errore durante la creazione del file delle impostazioni. Verificare i permessi di scrittura sulla directory del servizio e riprovare.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only if every write and the final Close succeed; any exception during creation
    ''' or writing gives False.
    ''' </summary>
    Private Function WriteDefaultConfiguration() As Boolean
        Dim xmlwrt As XmlTextWriter

        WriteDefaultConfiguration = False

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim fPath As String = Application.StartupPath
            xmlwrt = New XmlTextWriter(fPath + "\modhotel.xml", System.Text.Encoding.UTF8)
            ' Passing True makes the XML declaration carry standalone="yes".
            xmlwrt.WriteStartDocument(True)
            xmlwrt.Formatting = Formatting.Indented
            xmlwrt.Indentation = 4
            xmlwrt.WriteStartElement("configuration")

            xmlwrt.WriteStartElement("ReportHeader")
            xmlwrt.WriteString("")
            xmlwrt.WriteEndElement()

            xmlwrt.WriteStartElement("AutoPurgeDB")
            xmlwrt.WriteString("False")
            xmlwrt.WriteEndElement()

            xmlwrt.WriteStartElement("DBDaysToKeep")
            xmlwrt.WriteString("0")
            xmlwrt.WriteEndElement()

            xmlwrt.WriteStartElement("RoomManagement")
            xmlwrt.WriteString("False")
            xmlwrt.WriteEndElement()

            xmlwrt.WriteEndElement()
            xmlwrt.WriteEndDocument()

            xmlwrt.Close()
            WriteDefaultConfiguration = True

        Catch ex As Exception
            WriteDefaultConfiguration = False
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Function


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim xmlwrt As XmlTextWriter = Nothing

        Me.Cursor = Cursors.WaitCursor
        Dim fPath As String = Application.StartupPath

        ' An emptied field counts as 0 days, as in ConfServ.
        If Convert.ToString(PurgeDbTextEdit.EditValue).Trim() = "" Then PurgeDbTextEdit.EditValue = "0"

        Try
        ' The file is truncated and rebuilt from scratch, so it ends up holding only the three
        ' elements written below.
        xmlwrt = New XmlTextWriter(fPath + "\modhotel.xml", System.Text.Encoding.UTF8)
        xmlwrt.WriteStartDocument(True)
        xmlwrt.Formatting = Formatting.Indented
        xmlwrt.Indentation = 4
        xmlwrt.WriteStartElement("configuration")


        xmlwrt.WriteStartElement("AutoPurgeDB")
        xmlwrt.WriteString(PurgeDbCheckBox.Checked.ToString())
        xmlwrt.WriteEndElement()

        xmlwrt.WriteStartElement("DBDaysToKeep")
        ' CInt turns the field text into an integer before writing, so "7" is stored as 7.
        ' Non-numeric text throws here. The Finally still closes the writer and resets the cursor,
        ' but the exception leaves the handler and skips the messages and the Close below.
        xmlwrt.WriteString(CStr(CInt(PurgeDbTextEdit.EditValue)))
        xmlwrt.WriteEndElement()

        xmlwrt.WriteStartElement("RoomManagement")
        xmlwrt.WriteString(RoomManagementCheckBox.Checked.ToString)
        xmlwrt.WriteEndElement()

        xmlwrt.WriteEndElement()
        xmlwrt.WriteEndDocument()

        Finally
            ' xmlwrt starts as Nothing, so this guard covers a constructor that threw before any
            ' writer existed.
            If xmlwrt IsNot Nothing Then xmlwrt.Close()
            Me.Cursor = Cursors.Default
        End Try
        MessageBox.Show("Impostazioni salvate correttamente.", "INFO", MessageBoxButtons.OK)
        ' Restart the service after saving the configuration
        If Main.SMDRService IsNot Nothing AndAlso Main.SMDRService.Status = ServiceControllerStatus.Running Then
            ' The restart happens only when the shared controller exists and reports Running.
            ' Otherwise the form just closes, and the service keeps its old settings until it is
            ' restarted some other way.
            MessageBox.Show("Per completare l'operazione il servizio verrà ora riavviato.", "INFO", MessageBoxButtons.OK)
            ' Start is tried only after the stop loop has confirmed Stopped. Both failure branches
            ' show the same manual-restart message.
            If StopSMDRService() Then
                If StartSMDRService() Then
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("Servizio riavviato correttamente.", "INFO", MessageBoxButtons.OK)
                Else
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("Non è stato possibile riavviare il servizio automaticamente. " & _
                                    "Riavviarlo manualmente per rendere effettive le modifiche alla configurazione.", _
                                    "INFO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show("Non è stato possibile riavviare il servizio automaticamente. " & _
                                "Riavviarlo manualmente per rendere effettive le modifiche alla configurazione.", _
                                "INFO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks up to 5 times, 3 seconds apart, so the wait is about 15 seconds at most. Stop is sent
    ''' once, and only when a refreshed status is Running. A StopPending service just gets waited
    ''' on. The function returns True as soon as a refresh shows Stopped, and any exception gives
    ''' False.
    ''' </summary>
    Private Function StopSMDRService() As Boolean
        Dim attempts As Integer

        Try
            attempts = 5
            Dim clickSent As Boolean = False
            While attempts > 0
                ' Stop the service.
                Main.SMDRService.Refresh()
                If clickSent = False AndAlso Main.SMDRService.Status = ServiceControllerStatus.Running Then
                    clickSent = True
                    Main.SMDRService.Stop()
                End If

                ' (Re)check the status and wait if it's not stopped.   
                Main.SMDRService.Refresh()
                If Main.SMDRService.Status = ServiceControllerStatus.Stopped Then
                    Return True
                Else
                    Threading.Thread.Sleep(3000)
                End If

                attempts = attempts - 1
            End While

            ' Returning False if the service couldn't be stopped.
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like StopSMDRService: up to 5 checks, 3 seconds apart, with Start sent once and only
    ''' when the status is Stopped. The first status check here has no Refresh before it, so it
    ''' relies on the Stopped status left by the stop loop's last Refresh.
    ''' </summary>
    Private Function StartSMDRService() As Boolean
        Dim attempts As Integer
        Dim clickSent As Boolean = False

        Try
            attempts = 5
            While attempts > 0
                ' Start the service.
                If clickSent = False AndAlso Main.SMDRService.Status = ServiceControllerStatus.Stopped Then
                    clickSent = True
                    Main.SMDRService.Start()
                End If

                ' Confirm that the service is running.
                Main.SMDRService.Refresh()
                If Main.SMDRService.Status = ServiceControllerStatus.Running Then
                    Return True
                Else
                    Threading.Thread.Sleep(3000)
                End If

                attempts = attempts - 1
            End While

            ' Returning False if the service couldn't be started.
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the file exists and its values load; a missing file returns False
    ''' without raising anything. The code reads the root element as a DataSet table named
    ''' configuration with a single row, taking each setting as a column of row 0.
    ''' </summary>
    Private Function ReadConfiguration() As Boolean
        Dim fPath As String

        ReadConfiguration = False
        fPath = Application.StartupPath

        If File.Exists(fPath + "\modhotel.xml") Then
            Try
                Dim ds As New DataSet
                ds.ReadXml(fPath + "\modhotel.xml")
                ' CBool accepts the "True"/"False" text written by Boolean.ToString. A missing
                ' AutoPurgeDB or DBDaysToKeep column throws here, which makes the function return
                ' False.
                Me.PurgeDbCheckBox.Checked = CBool(ds.Tables("configuration").Rows(0)("AutoPurgeDB"))
                Me.PurgeDbTextEdit.Text = CStr(ds.Tables("configuration").Rows(0)("DBDaysToKeep"))
                ' RoomManagement is looked for first, so a file without it still loads, and the
                ' checkbox keeps its current state.
                If ds.Tables("configuration").Columns.Contains("RoomManagement") Then
                    Me.RoomManagementCheckBox.Checked = CBool(ds.Tables("configuration").Rows(0)("RoomManagement"))
                End If
                ReadConfiguration = True
            Catch ex As Exception
                ReadConfiguration = False
            End Try
        End If

    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
End Namespace
