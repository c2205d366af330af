' Edits the service's configuration in a form. The constructor fills the combo boxes with fixed
' choices and defaults, then ReadConfigFile copies the values held in ServerSettings into the
' controls. While the user works, event handlers keep the form consistent: the connection-type
' radio and the purge check boxes enable the matching controls, key filters restrict the group and
' database-path boxes, and the two port boxes record their validity in ServerSettings flags when
' focus leaves them. btnSave_Click validates the inputs and writes config.xml next to the
' executable. It then copies most values back into ServerSettings, stores the database path and
' service address in the registry, and asks Main to restart the service before closing.
Imports System.Net
Imports System.Xml
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.IO
Imports App.ConnectionCheck

Namespace SMDRApp_Service_Config
Public Class ConfServ

    ''' <summary>
    ''' Add and Remove on the group list set this to True, and nothing here resets it. btnSave_Click
    ''' uses it to warn about data loss, but only when the database file already exists.
    ''' </summary>
    Dim groupEdit As Boolean = False

    ''' <summary>
    ''' Builds the choice lists and defaults first and calls ReadConfigFile last, so any value
    ''' ReadConfigFile assigns replaces the default. Defaults survive only where it leaves a control
    ''' alone, for example the serial combos when ServerSettings.PBXConnectionType is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        'Riempi la combo box delle porte seriali
        For Each s As String In My.Computer.Ports.SerialPortNames
            ' Names come from the serial ports present when the form is built. With none, the
            ' combo stays empty and the Save check for a serial port stops a serial configuration.
            SerialPortCombo.Items.Add(s)
        Next
        If SerialPortCombo.Items.Count > 0 Then
            SerialPortCombo.Text = CStr(SerialPortCombo.Items(0))
        End If


        'Aggiungi le liste
        SpeedCombo.Items.Add("75")
        SpeedCombo.Items.Add("110")
        SpeedCombo.Items.Add("134")
        SpeedCombo.Items.Add("150")
        SpeedCombo.Items.Add("300")
        SpeedCombo.Items.Add("600")
        SpeedCombo.Items.Add("1200")
        SpeedCombo.Items.Add("1800")
        SpeedCombo.Items.Add("2400")
        SpeedCombo.Items.Add("4800")
        SpeedCombo.Items.Add("7200")
        SpeedCombo.Items.Add("9600")
        SpeedCombo.Items.Add("14400")
        SpeedCombo.Items.Add("19200")
        SpeedCombo.Items.Add("38400")
        SpeedCombo.Items.Add("57600")
        SpeedCombo.Items.Add("115200")
        SpeedCombo.Items.Add("128000")
        ' Serial speed, data bits, parity and stop bits are saved as the combo text, so the XML
        ' holds exactly these strings, including the Italian parity labels and "1,5" with a comma.
        SpeedCombo.Text = "19200"

        DataBitsCombo.Items.Add("4")
        DataBitsCombo.Items.Add("5")
        DataBitsCombo.Items.Add("6")
        DataBitsCombo.Items.Add("7")
        DataBitsCombo.Items.Add("8")
        DataBitsCombo.Text = "8"

        ParityCombo.Items.Add("Pari")
        ParityCombo.Items.Add("Dispari")
        ParityCombo.Items.Add("Nessuna")
        ParityCombo.Items.Add("Indicatore")
        ParityCombo.Items.Add("Spazio")
        ParityCombo.Text = "Nessuna"

        StopBitsCombo.Items.Add("1")
        StopBitsCombo.Items.Add("1,5")
        StopBitsCombo.Items.Add("2")
        StopBitsCombo.Text = "1"

        LogLevelCombo.Items.Add("None")
        LogLevelCombo.Items.Add("Error")
        LogLevelCombo.Items.Add("Info")
        LogLevelCombo.Items.Add("Verbose")
        LogLevelCombo.Items.Add("Debug")
        ' btnSave_Click maps this text, None through Debug, to the numbers 0 through 4.
        LogLevelCombo.SelectedItem = "Info"
        LogLevelCombo.Text = "Info"

        BindPortBox.Text = "3570"
        PbxPortBox.Text = "2300"
        ' The purge day boxes start at "0" and disabled; they are enabled only while the matching
        ' check box is ticked.
        PurgeDbBox.EditValue = "0"
        PurgeDbCheck.Checked = False
        PurgeDbBox.Enabled = False
        PurgeLogsBox.EditValue = "0"
        PurgeLogsCheck.Checked = False
        PurgeLogsBox.Enabled = False

        Dim appPath As String = System.Windows.Forms.Application.StartupPath

        'Crea il percorso se non esiste
        System.IO.Directory.CreateDirectory(appPath & "\Data")
        DbPathBox.Text = appPath & "\Data\Database.sdf"

        ReadConfigFile()

        ' The group list ends with no selection, so Remove starts disabled whether or not
        ' SelectedIndexChanged fired.
        RemoveButton.Enabled = False
    End Sub

    Private Sub ConfServ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CloseButton.Focus()
    End Sub

    ''' <summary>
    ''' Copies ServerSettings into the controls. Text properties are assigned unconditionally, so a
    ''' setting that is Nothing shows as an empty box and overwrites the constructor default, for
    ''' example the 3570 service port.
    ''' </summary>
    Private Sub ReadConfigFile()

        ServerNameBox.Text = ServerSettings.Prefix
        BindIpBox.Text = ServerSettings.ServerAddress
        BindPortBox.Text = ServerSettings.ServerPort
        PbxIpBox.Text = ServerSettings.PBXIP
        PbxPortBox.Text = ServerSettings.PBXPort
        PbxUserBox.Text = ServerSettings.PBXUser
        PbxPasswordBox.Text = ServerSettings.PBXPassword
        DbPathBox.Text = ServerSettings.DatabasePath
        ' With no stored connection type, the radios and enabled states stay as designed and every
        ' serial field keeps its constructor default.
        If ServerSettings.PBXConnectionType IsNot Nothing Then
            If ServerSettings.PBXConnectionType = "SERIAL" Then
                ' These enabled sets match the two branches of radioTipoConn2_CheckedChanged, so a
                ' change to one place needs the same change in the other.
                NetRadio.Checked = False
                SerialRadio.Checked = True
                PbxUserBox.Enabled = False
                PbxPasswordBox.Enabled = False
                PbxIpBox.Enabled = False
                PbxPortBox.Enabled = False
                SerialPortCombo.Enabled = True
                SpeedCombo.Enabled = True
                DataBitsCombo.Enabled = True
                ParityCombo.Enabled = True
                StopBitsCombo.Enabled = True

            Else
                NetRadio.Checked = True
                SerialRadio.Checked = False
                PbxUserBox.Enabled = True
                PbxPasswordBox.Enabled = True
                PbxIpBox.Enabled = True
                PbxPortBox.Enabled = True
                SerialPortCombo.Enabled = False
                SpeedCombo.Enabled = False
                DataBitsCombo.Enabled = False
                ParityCombo.Enabled = False
                StopBitsCombo.Enabled = False
            End If

            ' The stored port is shown only if it exists on this machine now; otherwise the first
            ' detected port stays selected. The warning appears only for a serial connection,
            ' because a network setup does not use the port.
            If SerialPortCombo.Items.Contains(ServerSettings.PBXSerialPort) Then
                SerialPortCombo.Text = ServerSettings.PBXSerialPort
            Else
                If ServerSettings.PBXConnectionType = "SERIAL" Then
                    MessageBox.Show("La porta seriale " & ServerSettings.PBXSerialPort & " non esiste. Selezionarne un'altra e salvare le impostazioni", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
            ' Serial values are loaded even for a network connection, so switching to serial later
            ' shows what was stored.
            SpeedCombo.Text = ServerSettings.PBXSerialSpeed
            DataBitsCombo.Text = ServerSettings.PBXSerialDataLen
            ParityCombo.Text = ServerSettings.PBXSerialParity
            StopBitsCombo.Text = ServerSettings.PBXSerialStopBit
        End If

        ' If this text matches none of the LogLevelCombo items and is saved unchanged,
        ' btnSave_Click writes 0.
        LogLevelCombo.Text = ServerSettings.LogLevelText
        PurgeDbCheck.Checked = ServerSettings.AutoPurgeDB
        PurgeDbBox.EditValue = ServerSettings.DBDaysToKeep
        PurgeLogsCheck.Checked = ServerSettings.AutoPurgeLogs
        PurgeLogsBox.EditValue = ServerSettings.LogsDaysToKeep
        LocalPrefixBox.Text = ServerSettings.LocalPrefix

        ' Reads as "(Groups Is Nothing) = False", so the loop runs only when groups were
        ' stored.
        If ServerSettings.Groups Is Nothing = False Then
            For Each Str As String In ServerSettings.Groups
                GroupsListBox.Items.Add(Str)
            Next
            ' Groups are added in stored order and the list is left unselected, which keeps Remove
            ' disabled.
            GroupsListBox.SelectedIndex = -1
        End If

        PrivacyMaskCheck.Checked = ServerSettings.PrivacyMask

    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        ShowFileDialogDB()
    End Sub
    ''' <summary>
    ''' Splits the current path at its last backslash to open the dialog in that folder. For
    ''' example, C:\App\Data\Database.sdf gives InitialDirectory C:\App\Data\ and FileName
    ''' Database.sdf.
    ''' </summary>
    Private Sub ShowFileDialogDB()
        Dim fileDialog As OpenFileDialog = New OpenFileDialog

        If DbPathBox.Text <> "" Then
            Dim Str As String = DbPathBox.Text
            Dim index As Integer = 0

            ' Each pass drops everything up to the first remaining backslash. When none is left,
            ' Str is the bare file name, and the folder is the original text minus that many
            ' trailing characters. A path with no backslash yields an empty InitialDirectory.
            Do
                index = Str.IndexOf("\")
                If index >= 0 Then
                    Str = Str.Substring(index + 1)
                Else
                    fileDialog.FileName = Str
                    fileDialog.InitialDirectory = DbPathBox.Text.Substring(0, DbPathBox.Text.Length - Str.Length)
                End If
            Loop Until index < 0
        Else
            fileDialog.InitialDirectory = ServerSettings.AppFolder
            fileDialog.FileName = ""
        End If

        fileDialog.Filter = "Microsoft SQL CE Database File (*.sdf)|*.sdf"
        fileDialog.FilterIndex = 0
        ' CheckFileExists is False, so a new file name can be chosen; btnSave_Click then offers to
        ' create the database.
        fileDialog.CheckFileExists = False
        fileDialog.CheckPathExists = True
        fileDialog.Multiselect = False
        fileDialog.AddExtension = True
        fileDialog.DefaultExt = "sdf"
        fileDialog.DereferenceLinks = True

        If fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            DbPathBox.Text = fileDialog.FileName
        End If

    End Sub
    ''' <summary>
    ''' Remove is enabled only while an item is selected, which btnRemove_Click relies on when it
    ''' indexes Items by SelectedIndex.
    ''' </summary>
    Private Sub ListBoxControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupsListBox.SelectedIndexChanged
        If GroupsListBox.SelectedIndex >= 0 Then
            RemoveButton.Enabled = True
        Else
            RemoveButton.Enabled = False
        End If
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        ' An empty box is ignored without a message. Any other text must pass IsValid: "200-209"
        ' is added, but "209-200" is rejected and focus returns to the box. Duplicates are not
        ' checked.
        If GroupEditBox.Text <> "" Then
            If IsValid(GroupEditBox.Text) = True Then
                GroupsListBox.Items.Add(GroupEditBox.Text)
                GroupsListBox.SelectedIndex = -1
                GroupEditBox.Text = ""
                groupEdit = True
            Else
                MessageBox.Show("Valore non valido", "ERRORE", MessageBoxButtons.OK)
                GroupEditBox.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Relies on RemoveButton being enabled only with a selection, since Items(-1) would throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveButton.Click

        GroupsListBox.Items.Remove(GroupsListBox.Items(GroupsListBox.SelectedIndex))
        groupEdit = True

    End Sub

    ''' <summary>
    ''' Sets ServerSettings.IsPbxPortValid, which btnSave_Click checks instead of the port text. The flag
    ''' changes only when focus leaves this box, so a loaded port that is never visited keeps
    ''' whatever IsPbxPortValid already held. An out-of-range value such as 70000 clears the box and
    ''' leaves the flag False.
    ''' </summary>
    Private Sub PbxPortBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PbxPortBox.Leave
        If PbxPortBox.Text.Replace("_", "") <> "" Then
            If CInt(PbxPortBox.Text.Replace("_", "")) < 1 Or CInt(PbxPortBox.Text.Replace("_", "")) > 65535 Then
                ServerSettings.IsPbxPortValid = False
                MessageBox.Show("Indicare un valore compreso tra 1 e 65535", "Valore non valido", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                PbxPortBox.Text = ""
                PbxPortBox.Focus()
            Else
                ServerSettings.IsPbxPortValid = True
            End If
        Else
            ServerSettings.IsPbxPortValid = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the service port, using ServerSettings.IsBindPortValid, except that a rejected value
    ''' stays in the box.
    ''' </summary>
    Private Sub BindPortBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindPortBox.Leave
        If BindPortBox.Text.Replace("_", "") <> "" Then
            If CInt(BindPortBox.Text.Replace("_", "")) < 1 Or CInt(BindPortBox.Text.Replace("_", "")) > 65535 Then
                ServerSettings.IsBindPortValid = False
                MessageBox.Show("Indicare un valore compreso tra 1 e 65535", "Valore non valido", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                BindPortBox.Focus()
            Else
                ServerSettings.IsBindPortValid = True
            End If
        Else
            ServerSettings.IsBindPortValid = False
        End If
    End Sub

    ''' <summary>
    ''' Accepts a positive integer or a range "a-b" with 0 &lt; a &lt; b, splitting at the first
    ''' dash. "5" and "10-20" pass. "0", "20-10" and "10-10" fail. "-5" fails because the empty left
    ''' part fails TryParse, and "1-2-3" fails because "2-3" fails TryParse.
    ''' </summary>
    Private Function IsValid(ByVal Str As String) As Boolean

        Dim rT As Boolean = True
        Dim val1, val2 As Integer
        Dim index As Integer

        'Controlla se è un intervallo
        If Str.Contains("-") Then
            index = Str.IndexOf("-")

            'Se il "-" è nell'ultima posizione esci
            If index = Str.Length - 1 Then
                Return False
            End If

            If Not Integer.TryParse(Str.Substring(0, Str.IndexOf("-")), val1) OrElse Not Integer.TryParse(Str.Substring(Str.IndexOf("-") + 1), val2) Then
                Return False
            End If

            'Se sono valori nulli o negativi esci
            If val1 <= 0 Or val2 <= 0 Then
                Return False
            End If
            'se il primo valore non è minore del secondo esci
            If val1 >= val2 Then
                Return False
            End If
        Else
            'Se è un valore singolo
            Dim value As Integer
            If Not Integer.TryParse(Str, value) OrElse value <= 0 Then
                Return False
            End If

        End If

        ' rT is never changed, so reaching this return means every check passed.
        Return rT

    End Function

    ''' <summary>
    ''' Lets through digits, backspace and one dash, as long as the box is not empty when the dash
    ''' is typed. Every other key is swallowed by setting Handled. IsValid still checks the whole
    ''' text when Add is clicked.
    ''' </summary>
    Private Sub txtGroupEdit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GroupEditBox.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> "-" Then
                If e.KeyChar <> vbBack Then
                    e.Handled = True
                End If
            Else
                If GroupEditBox.Text.Length = 0 Then
                    e.Handled = True
                ElseIf GroupEditBox.Text.Contains("-") = True Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The path cannot be typed: every key except backspace is swallowed, and backspace empties the
    ''' whole path. The path therefore changes only through Browse or by clearing it, and Save
    ''' refuses an empty path.
    ''' </summary>
    Private Sub txtDB_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DbPathBox.KeyPress
        If e.KeyChar = vbBack Then
            DbPathBox.Text = ""
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Checks run in this order: connection fields, service binding, database path and purge day
    ''' counts, then prompts for a missing local prefix, no groups, a missing database file and
    ''' edited groups. Any refusal focuses the field and exits before anything is written. After
    ''' that, config.xml, ServerSettings and the registry are written, and the service is restarted.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim appPath As String
        Dim appDBPath As String
        Dim appFileDir As String

        'Controlla se le variabili sono valide
        If NetRadio.Checked Then
            ' In VB, comparing an empty string to Nothing gives True, so this catches an empty
            ' box. The PBX port is judged by IsPbxPortValid rather than its text, and the password
            ' may be left empty.
            If PbxIpBox.Text = Nothing Then
                PbxIpBox.Focus()
                MessageBox.Show("Indicare l'indirizzo IP del centralino.", "ATTENZIONE", MessageBoxButtons.OK)
                Exit Sub
            ElseIf ServerSettings.IsPbxPortValid = False Then
                PbxPortBox.Focus()
                MessageBox.Show("Indicare la porta in ascolto del centralino.", "ATTENZIONE", MessageBoxButtons.OK)
                Exit Sub
            ElseIf Trim(PbxUserBox.Text) = "" Then
                PbxUserBox.Focus()
                MessageBox.Show("Indicare il nome dell'utente per connettersi al centralino.", "ATTENZIONE", MessageBoxButtons.OK)
                Exit Sub
            End If
        Else
            If SerialPortCombo.Text = Nothing Then
                SerialPortCombo.Focus()
                MessageBox.Show("Indicare la porta seriale per connettersi al centralino.", "ATTENZIONE", MessageBoxButtons.OK)
                Exit Sub

            End If
        End If

        ' The bind port is judged by the flag its Leave handler sets, not by the current text.
        If BindIpBox.Text = Nothing Then
            BindIpBox.Focus()
            MessageBox.Show("Indicare l'indirizzo IP su cui mettere in ascolto il servizio.", "ATTENZIONE", MessageBoxButtons.OK)
            Exit Sub
        ElseIf ServerSettings.IsBindPortValid = False Then
            BindPortBox.Focus()
            MessageBox.Show("Indicare la porta su cui mettere in ascolto il servizio.", "ATTENZIONE", MessageBoxButtons.OK)
            Exit Sub
        ElseIf Trim(DbPathBox.Text) = "" Then
            DbPathBox.Focus()
            MessageBox.Show("Indicare un percorso valido per il database.", "ATTENZIONE", MessageBoxButtons.OK)
            Exit Sub
        ElseIf PurgeDbCheck.Checked = True AndAlso CInt(PurgeDbBox.EditValue) = 0 Then
            PurgeDbBox.Focus()
            MessageBox.Show("Valore non valido.", "ATTENZIONE", MessageBoxButtons.OK)
            Exit Sub
        ElseIf PurgeLogsCheck.Checked = True AndAlso CInt(PurgeLogsBox.EditValue) = 0 Then
            PurgeLogsBox.Focus()
            MessageBox.Show("Valore non valido.", "ATTENZIONE", MessageBoxButtons.OK)
            Exit Sub
        End If

        If Trim(LocalPrefixBox.Text) = "" Then
            If MessageBox.Show("Non è stato indicato il prefisso locale per le chiamate." & vbCrLf & "Senza un prefisso non sarà possibile distinguere le chiamate locali da quelle interurbane." & vbCrLf & "Continuare comunque?", "ATTENZIONE", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                LocalPrefixBox.Focus()
                Exit Sub
            End If
        End If

        If GroupsListBox.Items.Count = 0 Then
            If MessageBox.Show("Non è stato indicato alcun gruppo di risposta. Continuare comunque?", "ATTENZIONE", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                GroupEditBox.Focus()
                Exit Sub
            End If
        End If


        appFileDir = DbPathBox.Text
        ' cleanInstall becomes True only when the chosen file is missing and the user agrees to
        ' create it. It suppresses the group warning below, since there is no existing data to
        ' lose.
        Dim cleanInstall As Boolean = False

        If File.Exists(appFileDir) = False Then
            If MessageBox.Show("Il file di database indicato non esiste. Procedere con la creazione di un nuovo database?", "ATTENZIONE", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                BrowseButton.Focus()
                Exit Sub
            Else
                cleanInstall = True
            End If
        End If

        If cleanInstall = False And groupEdit = True Then
            If MessageBox.Show("La modifica dei gruppi può causare una perdita di dati nel database. Si raccomanda di fare una copia di backup prima di procedere. Procedere con il salvataggio?", "ATTENZIONE", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                CloseButton.Focus()
                Exit Sub
            End If
        End If

        Dim logLevel As Integer = 0
        Dim logLevelStr As String = LogLevelCombo.Text
        ' Text not in the list falls through and saves 0, the same as None.
        Select Case logLevelStr
            Case "None"
                logLevel = 0
            Case "Error"
                logLevel = 1
            Case "Info"
                logLevel = 2
            Case "Verbose"
                logLevel = 3
            Case "Debug"
                logLevel = 4
        End Select

        Me.Cursor = Cursors.WaitCursor

        appPath = Application.StartupPath

        ' Overwrites config.xml in the program folder on every save, as a standalone UTF-8
        ' document indented by four spaces.
        Dim writer As XmlTextWriter = New XmlTextWriter(appPath & "\config.xml", System.Text.Encoding.UTF8)

        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 4

        writer.WriteStartElement("configuration")
        ' ServiceSettings holds Database, ServerName and Binding and closes after Binding.
        ' Logging, Maintenance, Debugging, PBXSettings and Misc follow as siblings under
        ' configuration, so each WriteEndElement must stay paired with its start to keep this
        ' nesting.
        writer.WriteStartElement("ServiceSettings")
        writer.WriteStartElement("Database")
        writer.WriteString(DbPathBox.Text)
        writer.WriteEndElement() 'Database

        writer.WriteStartElement("ServerName")
        writer.WriteString(ServerNameBox.Text)
        writer.WriteEndElement() 'ServerName

        writer.WriteStartElement("Binding")
        writer.WriteStartElement("IP")
        writer.WriteString(BindIpBox.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("Port")
        writer.WriteString(BindPortBox.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("Timeout")
        ' Timeout, and Debug further down, are not edited on this form; they are passed through
        ' from ServerSettings.
        writer.WriteString(ServerSettings.BindingTimeout)
        writer.WriteEndElement() 'Timeout
        writer.WriteEndElement() 'Binding
        writer.WriteEndElement() 'ServiceSettings

        writer.WriteStartElement("Logging")
        writer.WriteStartElement("LogLevel")
        ' logLevel is an Integer turned into its digits, so Info is written as 2.
        writer.WriteString(logLevel)
        writer.WriteEndElement() 'LogLevel
        writer.WriteEndElement() 'Logging

        writer.WriteStartElement("Maintenance")
        writer.WriteStartElement("AutoPurgeDB")
        ' Booleans are written with ToString, giving True or False.
        writer.WriteString(PurgeDbCheck.Checked.ToString)
        writer.WriteEndElement() 'AutoPurgeDB
        writer.WriteStartElement("DBDaysToKeep")
        ' Day counts are written even when purging is off, as whatever number the disabled box
        ' holds.
        writer.WriteString(CInt(PurgeDbBox.EditValue))
        writer.WriteEndElement()
        writer.WriteStartElement("AutoPurgeLogs")
        writer.WriteString(PurgeLogsCheck.Checked.ToString)
        writer.WriteEndElement() 'AutoPurgeLogs
        writer.WriteStartElement("LogsDaysToKeep")
        writer.WriteString(CInt(PurgeLogsBox.EditValue))
        writer.WriteEndElement() 'LogsDaysToKeep
        writer.WriteEndElement() 'Maintenance

        writer.WriteStartElement("Debugging")
        writer.WriteStartElement("Debug")
        writer.WriteString(ServerSettings.DebugText)
        writer.WriteEndElement() ' Debug
        writer.WriteEndElement() ' Debugging

        writer.WriteStartElement("PBXSettings")
        writer.WriteStartElement("ConnectionType")
        ' Written as "NET" or "SERIAL". ReadConfigFile only tests PBXConnectionType for "SERIAL", so
        ' anything else counts as network.
        writer.WriteString(IIf(NetRadio.Checked = True, "NET", "SERIAL"))
        writer.WriteEndElement() 'ConnectionType
        writer.WriteStartElement("IP")
        writer.WriteString(PbxIpBox.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("Port")
        ' Network and serial fields are written together whichever connection type is chosen, so
        ' the file keeps both sets of values.
        writer.WriteString(PbxPortBox.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("User")
        writer.WriteString(PbxUserBox.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("Password")
        writer.WriteString(PbxPasswordBox.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("SerialPort")
        writer.WriteString(SerialPortCombo.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("SerialSpeed")
        writer.WriteString(SpeedCombo.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("SerialDataLen")
        writer.WriteString(DataBitsCombo.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("SerialParity")
        writer.WriteString(ParityCombo.Text)
        writer.WriteEndElement()
        writer.WriteStartElement("SerialStopBit")
        writer.WriteString(StopBitsCombo.Text)

        writer.WriteEndElement()



        ' LocalPrefix and Groups sit inside PBXSettings, after the serial fields.
        writer.WriteStartElement("LocalPrefix")
        writer.WriteString(LocalPrefixBox.Text)
        writer.WriteEndElement()

        writer.WriteStartElement("Groups")
        Dim Str1 As String
        ' Writes one Group element per list entry in display order; an empty list leaves Groups
        ' with no children.
        For Each Str1 In GroupsListBox.Items
            writer.WriteStartElement("Group")
            writer.WriteString(Str1)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
        writer.WriteEndElement() 'PBXSettings

        writer.WriteStartElement("Misc")
        writer.WriteStartElement("PrivacyMask")
        writer.WriteString(PrivacyMaskCheck.Checked.ToString)
        writer.WriteEndElement() 'PrivacyMask
        writer.WriteEndElement() 'Misc

        writer.WriteEndElement() 'Configuration

        writer.WriteEndDocument()
        ' Close flushes and releases config.xml before ServerSettings and the registry are
        ' updated.
        writer.Close()

        ' The database path goes only to the registry through appDBPath, not back into
        ' DatabasePath.
        ServerSettings.ServerAddress = BindIpBox.Text
        ServerSettings.ServerPort = BindPortBox.Text
        ServerSettings.PBXIP = PbxIpBox.Text
        ServerSettings.PBXPort = PbxPortBox.Text
        ServerSettings.PBXUser = PbxUserBox.Text
        ServerSettings.PBXPassword = PbxPasswordBox.Text
        appDBPath = DbPathBox.Text
        ServerSettings.LogLevelText = LogLevelCombo.Text
        ServerSettings.LocalPrefix = LocalPrefixBox.Text
        ServerSettings.AutoPurgeDB = PurgeDbCheck.Checked
        ServerSettings.DBDaysToKeep = CInt(PurgeDbBox.EditValue)
        ServerSettings.AutoPurgeLogs = PurgeLogsCheck.Checked
        ServerSettings.LogsDaysToKeep = CInt(PurgeLogsBox.EditValue)
        ServerSettings.Prefix = Trim(ServerNameBox.Text)

        ' ReDim with an upper bound of Count - 1 gives an empty array when the list is empty. The
        ' connection type, serial fields and privacy flag go only to the XML, not into
        ' ServerSettings.
        ReDim ServerSettings.Groups(GroupsListBox.Items.Count - 1)
        Dim cnt1 As Integer = 0
        Dim Str As String
        For Each Str In GroupsListBox.Items
            ServerSettings.Groups(cnt1) = Str
            cnt1 = cnt1 + 1
        Next

        Try
            Dim Key As RegistryKey
            ' Writes under HKEY_LOCAL_MACHINE, opening the key for writing and creating it if
            ' missing. Any exception is caught and ignored, so the success message below appears
            ' whether or not the registry changed.
            Key = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Lansavo\\SMDRApp", True)
            If Key Is Nothing Then
                Key = Registry.LocalMachine.CreateSubKey("SOFTWARE\\Lansavo\\SMDRApp")
            End If
            If Key IsNot Nothing Then
                Key.SetValue("DB_Path", appDBPath, RegistryValueKind.String)
                Key.SetValue("SVC_IP", ServerSettings.ServerAddress, RegistryValueKind.String)
                Key.SetValue("SVC_Port", ServerSettings.ServerPort, RegistryValueKind.String)
                Key.Close()
            End If
        Catch ex As Exception
        End Try

        MessageBox.Show("Impostazioni salvate correttamente.", "INFO", MessageBoxButtons.OK)
        ' The restart comes after both the file and registry writes, and the wait cursor is reset
        ' only after it returns.
        Main.restartService()
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the first IPv4 address of this host that IsLocalIP accepts, or an empty string when
    ''' none matches.
    ''' </summary>
    Private Function GetLocalIPAddress() As String
        Dim allIps As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)
        Dim ip As IPAddress
        For Each ip In allIps.AddressList
            If ip.AddressFamily = Sockets.AddressFamily.InterNetwork AndAlso IsLocalIP(ip.ToString) Then
                Return ip.ToString
            End If
        Next ip
        Return ""
    End Function

    Private Function IsLocalIP(ByVal ipAddr As String) As Boolean
        Dim ip1 As Integer = CInt(ipAddr.Substring(0, ipAddr.IndexOf(".")))
        Dim ip2 As Integer = CInt(ipAddr.Substring(ipAddr.IndexOf(".") + 1).Substring(0, ipAddr.IndexOf(".")))

        Select Case ip1
            Case 10
                Return True
            Case 172
                If ip2 >= 16 And ip2 <= 31 Then
                    Return True
                End If
            Case 192
                If ip2 = 168 Then
                    Return True
                End If
        End Select
        Return False
    End Function

    Private Sub PurgeDbBox_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurgeDbBox.EditValueChanged
        ' Puts back "0" when the box is emptied, so CInt in btnSave_Click always gets a number.
        If Trim(PurgeDbBox.EditValue) = Nothing Then
            PurgeDbBox.EditValue = "0"
        End If
    End Sub

    Private Sub PurgeLogsBox_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurgeLogsBox.EditValueChanged
        ' Same rule as the database purge box, for the log day count.
        If PurgeLogsBox.EditValue = Nothing Then
            PurgeLogsBox.EditValue = "0"
        End If
    End Sub

    Private Sub chkPurgeDB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurgeDbCheck.CheckedChanged
        ' Disabling keeps the value; btnSave_Click checks it only while the box is ticked.
        If PurgeDbCheck.Checked = True Then
            PurgeDbBox.Enabled = True
        Else
            PurgeDbBox.Enabled = False
        End If
    End Sub

    Private Sub chkPurgeLogs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurgeLogsCheck.CheckedChanged
        If PurgeLogsCheck.Checked = True Then
            PurgeLogsBox.Enabled = True
        Else
            PurgeLogsBox.Enabled = False
        End If
    End Sub

    Private Sub btnGetIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetIpButton.Click
        ' LocalIP returns Nothing when the host has no IPv4 address, and the box is then left
        ' unchanged.
        Dim hostIP As String = LocalIP()
        If hostIP <> Nothing Then
            BindIpBox.EditValue = hostIP
        End If
    End Sub
    ''' <summary>
    ''' Resolves the host name through DNS and returns the first IPv4 address in the order returned.
    ''' Unlike GetLocalIPAddress, it does not restrict the result to private ranges.
    ''' </summary>
    Private Function LocalIP() As String
        Dim IPs As IPHostEntry
        Dim HostName As String
        Dim ThisHost As IPAddress
        Dim ipAddr As String = Nothing

        HostName = Dns.GetHostName
        IPs = Dns.GetHostEntry(HostName)

        For Each ThisHost In IPs.AddressList
            If ThisHost.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                Return ThisHost.ToString()
            End If
        Next
        Return ipAddr
    End Function
    Private Sub btnGetName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetNameButton.Click
        ' btnSave_Click stores a trimmed copy of this name in ServerSettings.Prefix, while the XML
        ' gets the text as typed.
        ServerNameBox.Text = Environment.MachineName
    End Sub
    ''' <summary>
    ''' Wired to SerialRadio only, but decides by NetRadio.Checked, applying the same two enabled
    ''' sets that ReadConfigFile uses for network and serial.
    ''' </summary>
    Private Sub radioTipoConn2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialRadio.CheckedChanged
        If NetRadio.Checked = True Then
            PbxUserBox.Enabled = True
            PbxPasswordBox.Enabled = True
            PbxIpBox.Enabled = True
            PbxPortBox.Enabled = True
            SerialPortCombo.Enabled = False
            SpeedCombo.Enabled = False
            DataBitsCombo.Enabled = False
            ParityCombo.Enabled = False
            StopBitsCombo.Enabled = False
        Else
            PbxUserBox.Enabled = False
            PbxPasswordBox.Enabled = False
            PbxIpBox.Enabled = False
            PbxPortBox.Enabled = False
            SerialPortCombo.Enabled = True
            SpeedCombo.Enabled = True
            DataBitsCombo.Enabled = True
            ParityCombo.Enabled = True
            StopBitsCombo.Enabled = True

        End If
    End Sub
End Class


End Namespace
