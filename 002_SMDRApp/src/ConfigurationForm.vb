' Lets the user set a database file, a service IP address and port, and an auto-open option, then
' saves them as XML at Main.configPath. On load, the fields are filled from that XML file, or from
' defaults and a registry key when the file is missing or cannot be read. The test step checks the
' database and opens a TCP session with the service. Editing any field clears those results, and
' Save stays disabled until the database check passes. A save rewrites the XML, and the read-only
' properties then return the saved values, with SettingsChanged telling the caller that a save
' happened.
Imports System.IO
Imports System.Xml

Public Class ConfigurationForm

    ''' <summary>
    ''' Hold the outcome of the last test. Every edit of the matching text boxes resets them to
    ''' False.
    ''' </summary>
    Private DbOK As Boolean = False
    Private SvcOK As Boolean = False
    ''' <summary>
    ''' Starts as the caller's value and is written back unchanged on save, unless the service test
    ''' succeeded, in which case the service supplies a fresh value.
    ''' </summary>
    Private _RivID As Integer? = Nothing

    ''' <summary>
    ''' These stay Nothing until a successful XML import fills the path, IP and port, or a save
    ''' fills them. _fmask is set only by a save made while the service was reachable.
    ''' </summary>
    Private _fmask As String = Nothing
    Private _db_path As String = Nothing
    Private _svc_ip As String = Nothing
    Private _svc_port As String = Nothing

    Private _Changed As Boolean = False

    Private _db_path_orig As String

    Public Sub New(RivID As Integer?)
        InitializeComponent()
        Me._RivID = RivID
        ' Only SoloTest re-enables Save, and only after the database check passes.
        btnSave.Enabled = False
        If Main.ModHotel Then
            chkModHotel.Enabled = True
        Else
            chkModHotel.Enabled = False
        End If

    End Sub

    Public ReadOnly Property RIVID As Object
        Get
            Return _RivID
        End Get
    End Property

    Public ReadOnly Property FMASK As Object
        Get
            Return _fmask
        End Get
    End Property

    Public ReadOnly Property DBPath As String
        Get
            Return _db_path
        End Get
    End Property

    Public ReadOnly Property SVC_IP As String
        Get
            Return _svc_ip
        End Get
    End Property

    Public ReadOnly Property SVC_Port As String
        Get
            Return _svc_port
        End Get
    End Property

    Public ReadOnly Property SettingsChanged As Boolean
        Get
            Return _Changed
        End Get
    End Property

    'EVENTI DEL FORM
    '------------------------------------------------------------------------------------
    Private Sub ConfigurationForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' An XML file that is missing or unreadable makes the form fall back to fixed defaults,
        ' which the registry values then override when the key exists.
        If Not ImportXMLSettings() Then

            txtDBPath.Text = ""
            txtSvcIP.Text = ""
            txtSvcPort.Text = "3570"

            Dim reg_key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\\Lansavo\\SMDRApp", False)

            If reg_key IsNot Nothing Then
                txtDBPath.Text = CStr(reg_key.GetValue("DB_Path", ""))
                txtSvcIP.Text = CStr(reg_key.GetValue("SVC_IP", ""))
                txtSvcPort.Text = CStr(reg_key.GetValue("SVC_Port", "3570"))
                reg_key.Close()
            End If

        End If

        _db_path_orig = txtDBPath.Text

    End Sub

    Private Sub btnSfoglia_Click(sender As Object, e As System.EventArgs) Handles btnSfoglia.Click

        SfogliaDB()

    End Sub

    Private Sub SfogliaDB()

        Dim ofd As New OpenFileDialog()

        ' Strips everything up to each backslash until none is left, so fileName ends as the part
        ' after the last backslash. For example, "C:\Data\log.sdf" gives FileName "log.sdf" and
        ' InitialDirectory "C:\Data\", including the trailing backslash.
        If txtDBPath.Text <> "" Then
            Dim fullPath As String = txtDBPath.Text
            Dim pos As Integer = 0
            Dim fileName As String = fullPath
            Do
                pos = fileName.IndexOf("\")
                If pos >= 0 Then
                    fileName = fileName.Substring(pos + 1)
                Else
                    ofd.FileName = fileName
                    ofd.InitialDirectory = fullPath.Substring(0, fullPath.Length - fileName.Length)
                End If
            Loop While pos >= 0
        End If

        ofd.Filter = "Microsoft SQL CE Database File (*.sdf)|*.sdf"
        ofd.FilterIndex = 0
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        ofd.Multiselect = False
        ofd.AddExtension = True
        ofd.DefaultExt = "sdf"
        ofd.DereferenceLinks = True

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDBPath.Text = ofd.FileName
        End If

    End Sub

    Private Sub txtDBPath_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDBPath.KeyPress

        ' The path box takes no typing. Backspace clears the whole path, and every other key is
        ' swallowed, so a path can only come from the browse dialog or a loaded setting.
        If e.KeyChar = Chr(Windows.Forms.Keys.Back) Then
            txtDBPath.Text = ""
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtSvcPort_Leave(sender As Object, e As System.EventArgs) Handles txtSvcPort.Leave

        ' Underscores are removed before the check, and an empty value passes. A value such as
        ' "70000" fails the 1 to 65535 range, so the box is cleared and focus returns to it.
        If (txtSvcPort.Text.Replace("_", "") <> "") AndAlso (CInt(txtSvcPort.Text.Replace("_", "")) < 1 Or CInt(txtSvcPort.Text.Replace("_", "")) > 65535) Then
            MessageBox.Show("Indicare un valore compreso tra 1 e 65535", "Valore non valido", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtSvcPort.Text = ""
            txtSvcPort.Focus()
        End If

    End Sub

    Private Sub btnAbort_Click(sender As Object, e As System.EventArgs) Handles btnAbort.Click

        Me.Close()

    End Sub

    Private Sub btnTest_Click(sender As Object, e As System.EventArgs) Handles btnTest.Click

        SoloTest()

    End Sub

    Private Sub txtDBPath_TextChanged(sender As Object, e As System.EventArgs) Handles txtDBPath.TextChanged

        ' Any change invalidates the earlier database test, hides its icon and disables Save until
        ' a new test runs.
        imgCheckDB.Image = Nothing
        DbOK = False
        btnSave.Enabled = False

    End Sub

    Private Sub txtSvcIP_TextChanged(sender As Object, e As System.EventArgs) Handles txtSvcIP.TextChanged

        imgCheckSvc.Image = Nothing
        SvcOK = False
        btnSave.Enabled = False

    End Sub

    Private Sub txtSvcPort_TextChanged(sender As Object, e As System.EventArgs) Handles txtSvcPort.TextChanged

        ' A port change invalidates the service test in the same way as an IP change.
        imgCheckSvc.Image = Nothing
        SvcOK = False
        btnSave.Enabled = False

    End Sub
    '------------------------------------------------------------------------------------

    'METODI GENERICI DEL FORM
    '----------------------------------------------------------------------------------------------

    Private Sub SoloTest()

        Me.Cursor = Cursors.WaitCursor

        ' Image index 1 marks a passed check and index 0 a failed one, for both the database and
        ' the service.
        If A.CFM.CheckDatabase(txtDBPath.Text, False) Then
            imgCheckDB.Image = ImgList.Images(1)
            DbOK = True
        Else
            imgCheckDB.Image = ImgList.Images(0)
            DbOK = False
        End If

        ' Repaints so the database result is visible before the service test, which may block
        ' while connecting.
        Me.Refresh()

        If Me.testSVC Then
            imgCheckSvc.Image = ImgList.Images(1)
            SvcOK = True
        Else
            imgCheckSvc.Image = ImgList.Images(0)
            SvcOK = False
        End If

        ' Only the database result enables Save. A failed service test is handled later as a
        ' warning in btnSave_Click_1.
        If DbOK Then btnSave.Enabled = True
        Me.Cursor = Cursors.Default

    End Sub


    Private Function testSVC() As Boolean

        Try

            Const aByte = 1
            ' An upper bound of 1024 gives a 1025-byte buffer, and one Receive call reads only the
            ' first chunk of the greeting.
            Dim bytesReceived(1024 * aByte) As Byte
            Dim sendResult As Integer
            Dim ip_address As System.Net.IPAddress = System.Net.IPAddress.Parse(txtSvcIP.Text)
            Dim endPoint As System.Net.IPEndPoint = New System.Net.IPEndPoint(ip_address, CInt(txtSvcPort.Text))

            Using sock As New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, _
System.Net.Sockets.SocketType.Stream, _
System.Net.Sockets.ProtocolType.Tcp)

            sock.Connect(endPoint)

            Dim bytesCount As Integer = sock.Receive(bytesReceived)
            Dim Risposta As String = System.Text.Encoding.ASCII.GetString(bytesReceived, 0, bytesCount)

            ' The service passes only if its first reply starts with "200". A reply shorter than
            ' three characters makes Substring throw, and the Catch turns that into False.
            If Risposta.Substring(0, 3) = "200" Then

                ' After a good greeting, the session ends with EXIT and CR LF before the socket is
                ' shut down.
                Dim messaggio As Byte() = System.Text.Encoding.ASCII.GetBytes("EXIT" & vbCrLf)
                'Invia il messaggio
                sendResult = sock.Send(messaggio)

            Else
                sock.Shutdown(System.Net.Sockets.SocketShutdown.Both)
                sock.Close()
                Return False
            End If

            'chiudiamo la connessione
            sock.Shutdown(System.Net.Sockets.SocketShutdown.Both)
            sock.Close()

            Return True
            End Using

        Catch ex As Exception
            ' Any failure, such as an unparsable IP, a non-numeric port or a refused connection,
            ' reports the service as unreachable.
            Return False
        End Try

    End Function

    Private Sub ConfigurationForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' An enabled Save button serves as the unsaved-changes marker. Answering No cancels the
        ' close.
        If btnSave.Enabled Then
            If MessageBox.Show("Le impostazioni non sono state salvate. Si vuole davvero uscire?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnSave_Click_1(sender As Object, e As System.EventArgs) Handles btnSave.Click


        ' An unreachable service only asks for confirmation, so settings can still be saved with
        ' the service down.
        If Not SvcOK Then
            If MessageBox.Show("Non è stato possibile contattare il servizio all'indirizzo IP indicato. Procedere comunque con il salvataggio delle impostazioni?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

        End If

        ' The writer creates the file or overwrites the one at Main.configPath, so each save
        ' replaces the whole document.
        Dim settings = New XmlTextWriter(Main.configPath, System.Text.Encoding.UTF8)

        settings.WriteStartDocument(True)
        settings.Formatting = Formatting.Indented
        settings.Indentation = 4

        settings.WriteStartElement("configuration")

        settings.WriteStartElement("Database")
        settings.WriteString(txtDBPath.Text)
        settings.WriteEndElement()

        settings.WriteStartElement("ServerIP")
        settings.WriteString(txtSvcIP.Text)
        settings.WriteEndElement()

        settings.WriteStartElement("ServerPort")
        settings.WriteString(txtSvcPort.Text)
        settings.WriteEndElement()

        If SvcOK Then
            ' RivID and FMask are refreshed from the service only when the last test reached it.
            ' Otherwise the values already held are written.
            _RivID = CSC.GetRivfound(txtSvcIP.Text, CInt(txtSvcPort.Text))
            _fmask = CSC.GetFmask(txtSvcIP.Text, CInt(txtSvcPort.Text))
        End If

        settings.WriteStartElement("RivID")
        ' With no value, an empty element is still written, so every save produces the same set of
        ' elements.
        If _RivID.HasValue Then settings.WriteString(CStr(_RivID))
        settings.WriteEndElement()

        settings.WriteStartElement("FMask")
        If _fmask IsNot Nothing Then
            settings.WriteString(_fmask)
        End If
        settings.WriteEndElement()

        settings.WriteStartElement("AutoOpenMH")
        ' CStr on a Boolean writes "True" or "False", which CBool in ImportXMLSettings reads back.
        settings.WriteString(CStr(chkModHotel.Checked))
        settings.WriteEndElement()

        settings.WriteEndElement()
        settings.WriteEndDocument()

        settings.Close()
        settings = Nothing

        ' The public properties change only after the file has been written, and _Changed lets the
        ' caller know that a save happened.
        _db_path = txtDBPath.Text
        _svc_ip = txtSvcIP.Text
        _svc_port = txtSvcPort.Text
        _Changed = True

        MessageBox.Show("Impostazioni salvate correttamente.", "INFO", MessageBoxButtons.OK)

        ' Save is disabled before closing so that FormClosing does not ask about unsaved settings.
        btnSave.Enabled = False
        Me.Close()

    End Sub

#Region "FROM XML CONFIGURATION FILE"

    Private Function ImportXMLSettings() As Boolean

        If File.Exists(Main.configPath) Then

            Try

                ' ReadXml turns the root element into the table "configuration", with one column
                ' per child element, and the values are taken from its first row. A missing column
                ' or row throws, which the Catch turns into a fallback to the registry.
                Dim settings As New DataSet()
                settings.ReadXml(Main.configPath)

                _db_path = CStr(settings.Tables("configuration").Rows(0)("Database"))
                txtDBPath.Text = _db_path
                _svc_ip = CStr(settings.Tables("configuration").Rows(0)("ServerIP"))
                txtSvcIP.Text = _svc_ip
                _svc_port = CStr(settings.Tables("configuration").Rows(0)("ServerPort"))
                txtSvcPort.Text = _svc_port

                ' The auto-open flag is read only when Main.ModHotel is set. Files saved without
                ' that element leave the box unchecked.
                If Main.ModHotel Then
                    If settings.Tables("configuration").Columns.Contains("AutoOpenMH") Then
                        chkModHotel.Checked = CBool(settings.Tables("configuration").Rows(0)("AutoOpenMH"))
                    Else
                        chkModHotel.Checked = False
                    End If
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        Else
            Return False
        End If

    End Function

#End Region '"FROM XML CONFIGURATION FILE"-----------------------------------------------------------------

#Region "SERVER INFO CHECK"

    Private Sub btnGetIP_Click(sender As System.Object, e As System.EventArgs) Handles btnGetIP.Click

        Dim ip As String = GetMyIP()

        ' In Visual Basic, comparing a String with Nothing treats Nothing as an empty string, so
        ' an empty result is ignored too.
        If ip <> Nothing Then
            txtSvcIP.EditValue = ip
        End If

    End Sub

    Private Function GetMyIP() As String

        Dim hostentry As System.Net.IPHostEntry
        Dim hostname As String
        Dim ret As String = Nothing

        hostname = System.Net.Dns.GetHostName
        hostentry = System.Net.Dns.GetHostEntry(hostname)

        ' Returns the first IPv4 address of the local host name and skips IPv6 entries.
        For Each address As System.Net.IPAddress In hostentry.AddressList
            If address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then
                Return address.ToString
            End If
        Next

        ' Reached only when the host has no IPv4 address, in which case the result is Nothing.
        Return ret

    End Function

#End Region '"SERVER INFO CHECK"--------------------------------------------------------------------

End Class
