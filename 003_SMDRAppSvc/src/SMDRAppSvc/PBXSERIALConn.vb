' Reads raw bytes from a PBX over a serial port and passes them on. init takes the port settings
' from the first row of the PBXSettings table, calls kill to drop any earlier port and thread,
' then builds a new background thread and opens the port through configureCOM. start opens the
' port if it is still closed and starts the listener thread. listenToPBX waits for bytes, sends
' each batch to Module1.writeData and raises dataReady. kill and the listener's error path both
' take lockKill and leave COM and PBXThread as Nothing, so init must run again before start can
' work.
Imports System.IO.Ports
Imports System.Threading
Imports SmdrAppSupport.LoggingHelpers

Namespace SMDRAppSvc
Public Class PBXSERIALConn
    Implements IPBXConnector

    Public Event dataReady() Implements IPBXConnector.dataReady

    Private WithEvents COM As SerialPort

    Private cSerialPort As String
    Private cSerialSpeed As String
    Private cSerialDataLen As String
    Private cSerialParity As String
    Private cSerialStopBit As String

    ''' <summary>
    ''' Holds 1025 bytes at first, but each read resizes it to exactly the number of pending bytes;
    ''' lRawDataLen holds the count actually read.
    ''' </summary>
    Private RawData(1024) As Byte
    Private lRawDataLen As Integer
    Private PBXThread As Thread
    ''' <summary>
    ''' Set True only after bytes arrive and False again while waiting, so isWorking reports whether
    ''' a batch is being handled.
    ''' </summary>
    Private _working As Boolean = False
    ''' <summary>
    ''' Makes kill, the rebuild in init and the listener's error cleanup run one at a time over COM
    ''' and PBXThread.
    ''' </summary>
    Private lockKill As Object = New Object

    Sub init(dsconfig As DataSet) Implements IPBXConnector.init

        ' Each setting is kept as text; configureCOM maps it and uses a default when the text is
        ' not recognised.
        cSerialPort = dsconfig.Tables("PBXSettings").Rows(0)("SerialPort")
        cSerialSpeed = dsconfig.Tables("PBXSettings").Rows(0)("SerialSpeed")
        cSerialDataLen = dsconfig.Tables("PBXSettings").Rows(0)("SerialDataLen")
        cSerialParity = dsconfig.Tables("PBXSettings").Rows(0)("SerialParity")
        cSerialStopBit = dsconfig.Tables("PBXSettings").Rows(0)("SerialStopBit")

        ' Runs before the fields are replaced, so an older port is closed and its thread aborted
        ' first.
        kill()
        SyncLock lockKill
            PBXThread = New Thread(AddressOf listenToPBX)
            PBXThread.IsBackground = True
            configureCOM()
        End SyncLock

    End Sub
    Sub start() Implements IPBXConnector.start

        If (COM IsNot Nothing) Then
            If (COM.IsOpen = False) Then
                COM.Open()
                Logger.WriteLog("DEBUG: Aperta connessione seriale: " & COM.PortName, LogLevels.LevelDebug)
            End If
        End If

        If (COM IsNot Nothing) Then
            ' And binds tighter than Or, so this reads as (open and Stopped) or Unstarted. A
            ' thread that has stopped cannot be restarted, so a new one is built for it.
            If COM.IsOpen And (getStatus.Contains("Stopped")) Or (getStatus.Contains("Unstarted")) Then
                If getStatus.Contains("Stopped") Then
                    PBXThread = New Thread(AddressOf listenToPBX)
                    PBXThread.IsBackground = True
                End If
                PBXThread.Start()
            End If
        Else
            kill()
        End If
    End Sub
    Function isWorking() As Boolean Implements IPBXConnector.isWorking
        Return _working
    End Function
    ''' <summary>
    ''' The thread is a background thread, so the text carries a flag, for example "Background,
    ''' Unstarted"; that is why callers use Contains. Returns "NullThread" after kill.
    ''' </summary>
    Function getStatus() As String Implements IPBXConnector.getStatus
        If (Not PBXThread Is Nothing) Then
            Return PBXThread.ThreadState.ToString
        Else
            Return "NullThread"
        End If
    End Function
    ''' <summary>
    ''' Returns True without touching the port.
    ''' </summary>
    Function sendHB() As Boolean Implements IPBXConnector.sendHB
        Return True
    End Function
    Sub kill() Implements IPBXConnector.kill

        SyncLock lockKill
            If (COM IsNot Nothing) Then
                If (COM.IsOpen) Then
                    COM.Close()
                    Logger.WriteLog("DEBUG: Chiusura connessione seriale: " & COM.PortName, LogLevels.LevelDebug)
                End If
                ' Clearing COM means a later start takes its else branch and calls kill instead of
                ' reopening.
                COM = Nothing
            End If

            If (Not PBXThread Is Nothing) Then
                Logger.WriteLog("DEBUG: Killing PBXThread...", LogLevels.LevelDebug)
                Try
                    ' Any exception from Abort is logged, and Finally clears the field in either
                    ' case.
                    PBXThread.Abort()
                Catch ex As Exception
                    Logger.WriteLog("DEBUG: PBXConn.kill()->PBXThread Exception: " & ex.Message, LogLevels.LevelDebug)
                Finally
                    PBXThread = Nothing
                End Try
            End If
        End SyncLock
    End Sub

    Private Sub configureCOM()

        Dim xspeed As Integer
        Dim xdatalen As Integer
        Dim xparity As Parity
        Dim xstopbit As StopBits

        ' UCase makes the match ignore case; any other text gives Parity.None.
        Select Case UCase(cSerialParity)
            Case "NESSUNA"
                xparity = Parity.None
            Case "PARI"
                xparity = Parity.Even
            Case "DISPARI"
                xparity = Parity.Odd
            Case "INDICATORE"
                xparity = Parity.Mark
            Case "SPAZIO"
                xparity = Parity.Space
            Case Else
                xparity = Parity.None
        End Select

        ' The text must match exactly; for example "9600" gives 9600, while "9600 " or an unlisted
        ' rate gives 19200.
        Select Case cSerialSpeed
            Case "19200"
                xspeed = 19200
            Case "75"
                xspeed = 75
            Case "110"
                xspeed = 110
            Case "134"
                xspeed = 134
            Case "150"
                xspeed = 150
            Case "300"
                xspeed = 300
            Case "600"
                xspeed = 600
            Case "1200"
                xspeed = 1200
            Case "1800"
                xspeed = 1800
            Case "2400"
                xspeed = 2400
            Case "4800"
                xspeed = 4800
            Case "7200"
                xspeed = 7200
            Case "9600"
                xspeed = 9600
            Case "14400"
                xspeed = 14400
            Case "38400"
                xspeed = 38400
            Case "57600"
                xspeed = 57600
            Case "115200"
                xspeed = 115200
            Case "128000"
                xspeed = 128000
            Case Else
                xspeed = 19200
        End Select

        Select Case cSerialDataLen
            Case "8"
                xdatalen = 8
            Case "4"
                xdatalen = 8
            Case "5"
                xdatalen = 5
            Case "6"
                xdatalen = 6
            Case "7"
                xdatalen = 7
            Case Else
                xdatalen = 8
        End Select

        ' Only the comma form "1,5" selects OnePointFive; "1.5" falls through to One.
        Select Case cSerialStopBit
            Case "1"
                xstopbit = StopBits.One
            Case "1,5"
                xstopbit = StopBits.OnePointFive
            Case "2"
                xstopbit = StopBits.Two
            Case Else
                xstopbit = StopBits.One
        End Select

        COM = New SerialPort(cSerialPort, xspeed, xparity, xdatalen, xstopbit)

        COM.BaudRate = xspeed
        COM.Parity = xparity
        COM.DataBits = xdatalen
        COM.StopBits = xstopbit
        ' Uses RTS handshaking and raises both the DTR and RTS lines on open.
        COM.Handshake = Handshake.RequestToSend
        COM.DtrEnable = True
        COM.RtsEnable = True

        Logger.WriteLog("DEBUG: COM Settings: " & COM.PortName & " " & COM.BaudRate.ToString & " " & COM.DataBits.ToString & " " & COM.Parity.ToString & " " & COM.StopBits.ToString, LogLevels.LevelDebug)

        ' A failed open is only logged; COM stays set but closed, so start will try Open again,
        ' and any exception from that call reaches start's caller.
        Try
            COM.Open()
        Catch ex As Exception
            Logger.WriteLog("DEBUG: COM open exception: " & ex.Message, LogLevels.LevelDebug)
        End Try
    End Sub


    Private Sub listenToPBX()

        Dim showConnectedMessage As Boolean = True

        Do
            ' Checked once per batch, not during the polling wait below, so a stop can take until
            ' the next data or port error.
            If SMDRAppSvc.STOP_REQUESTED Then
                _working = False
                Exit Do
            End If

            Try

                If (COM.IsOpen) Then

                    If showConnectedMessage Then
                        Logger.WriteLog("DEBUG: Servizio in ascolto da pbx.", LogLevels.LevelDebug)
                        showConnectedMessage = False
                    End If

                    _working = False

                    ' Polls every 3 seconds; if the port closes, the thrown exception sends
                    ' control to the cleanup in Catch.
                    Do Until COM.BytesToRead > 0
                        If (COM.IsOpen = False) Then
                            Throw New Exception("Porta seriale chiusa.")
                        End If
                        Thread.Sleep(3000)
                    Loop

                    _working = True
                    SMDRAppSvc.PBXCONNECTED = True

                    ' For example, with 120 bytes pending, RawData becomes indices 0 to 119; Read
                    ' may return fewer, and that count is what gets passed on.
                    Dim lLenToRead As Integer = COM.BytesToRead
                    ReDim RawData(lLenToRead - 1)
                    lRawDataLen = COM.Read(RawData, 0, lLenToRead)

                    Logger.WriteLog("DEBUG: RawData from PBX: " & vbCrLf & Text.Encoding.ASCII.GetString(RawData, 0, lRawDataLen), LogLevels.LevelDebug)
                    Logger.WriteLog("DEBUG: Data length: " & lRawDataLen, LogLevels.LevelDebug)

                    ' The batch is handed to writeData before dataReady is raised.
                    Module1.writeData(RawData, lRawDataLen)
                    RaiseEvent dataReady()

                Else
                    Exit Do
                End If

            Catch ex As Exception
                Logger.WriteLog("DEBUG: listenToPBX Exception: " & ex.Message, LogLevels.LevelDebug)
                SyncLock lockKill
                    ' Cleans up only if this thread is still the current PBXThread; if init or
                    ' kill has already replaced it, the newer port and thread are left alone.
                    If PBXThread Is Thread.CurrentThread Then
                        If Not COM Is Nothing Then
                            If COM.IsOpen Then
                                COM.Close()
                            End If
                        End If
                        COM = Nothing
                        ' Aborting the current thread ends the listener here; the Exit Do below
                        ' ends it when the thread was not the current one.
                        PBXThread.Abort()
                        PBXThread = Nothing
                    End If
                End SyncLock
                Exit Do
            End Try
        Loop
    End Sub

End Class
End Namespace
