' Keeps SMDR call records and hotel room state in one SQL Server Compact file, through the shared
' members of CallDatabase. InitDatabase must run first. It builds the connection string and the
' single shared connection that every other member opens and closes around its own work. It then
' either creates a new file with the full schema, or upgrades an existing file step by step and
' rebuilds Extensions from Calls and Rooms before deleting calls made from group extensions. The
' public data methods serialize on dbLock, while InitDatabase and the file-level check, repair and
' compact calls do not take it. A file locked elsewhere shows up as native error 25035: most
' methods turn it into DBBusyException, while the archive, delete-by-ID and purge methods retry it
' up to ten times, one second apart.
Namespace SmdrAppSupport
Partial Module DatabaseModule
    ''' <summary>
    ''' Every member is Shared, so the connection, its string, the file path and the initialized
    ''' flag are process-wide state that InitDatabase sets once for all callers.
    ''' </summary>
    Public Class CallDatabase

        ''' <summary>
        ''' The one connection used by every method. Each method opens it on entry and closes it
        ''' before it returns or throws, so it has to be Closed whenever no method is running, or
        ''' the next Open on it will fail.
        ''' </summary>
        Private Shared dbConnection As SqlServerCe.SqlCeConnection
        ''' <summary>
        ''' Built by InitDatabase from the file path. CheckAndRepairDatabase and CompactDatabase
        ''' pass it to SqlCeEngine, which works on the file itself rather than on the shared
        ''' connection.
        ''' </summary>
        Private Shared connectionString As String
        ''' <summary>
        ''' Set to True only at the end of a successful InitDatabase, and set to False only by its
        ''' last Catch. A SQL CE failure or a version mismatch leaves whatever value it had before.
        ''' </summary>
        Private Shared dbInitialized As Boolean = False
        ''' <summary>
        ''' Kept so that CheckAndRepairDatabase can derive the name of the sibling log file from the
        ''' database path. Nothing before InitDatabase sets it.
        ''' </summary>
        Private Shared dbFilePath As String = Nothing
        ''' <summary>
        ''' Monitor object for SyncLock. It keeps two threads from opening, using and closing the
        ''' shared connection at the same time, which a single connection object cannot support.
        ''' </summary>
        Private Shared dbLock As New Object

        ''' <summary>
        ''' Reads dbInitialized without taking dbLock, so it reports the last outcome of
        ''' InitDatabase rather than whether the connection is currently usable.
        ''' </summary>
        Public Shared ReadOnly Property IsInitialized() As Boolean
            Get
                Return dbInitialized
            End Get
        End Property

        ''' <summary>
        ''' groupList is passed to func_isGroup for each extension found, and the result becomes the
        ''' isGroup bit in Extensions. Returns True when the file is ready. Returns False for a file
        ''' stamped newer than My.Resources.DBVer or for a failure other than a lock. Throws
        ''' DBBusyException when the file is locked.
        ''' </summary>
        Public Shared Function InitDatabase(ByVal databasePath As String, ByVal groupList As String()) As Boolean

            ' Wrapping the path in double quotes keeps spaces or semicolons in it from being read
            ' as separators between connection string keywords.
            connectionString = "Data Source=""" & databasePath & """;Persist Security Info=False"
            ' Creating the connection object does not touch the file. Nothing is opened until one
            ' of the two branches below.
            dbConnection = New SqlServerCe.SqlCeConnection(connectionString)
            dbFilePath = databasePath ' Registro il percorso dello MDB nella cache per usi futuri.

            Try
                ' A missing file takes the creation path. That path writes the current version
                ' directly and skips both the upgrade chain and the Extensions rebuild, since a
                ' new file has no calls or rooms yet.
                If Not IO.File.Exists(databasePath) Then
                    ' il file SQLCE non esiste. Lo creo.
                    Dim de As New SqlServerCe.SqlCeEngine(connectionString)
                    ' CreateDatabase writes an empty file at the path in the connection string,
                    ' and DBCreateTables then opens the shared connection to add the schema. Its
                    ' Boolean result is not needed because it throws on failure, which lands in
                    ' the Catch blocks below.
                    de.CreateDatabase()

                    ' Creo le tabelle
                    Dim ret As Boolean = DBCreateTables()

                Else
                    ' eseguo la query controllando che non sorgano dati corrotti
                    dbConnection.Open()

                    ' Leggo la versione del DB
                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT Ver FROM DBInfo", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    ' Ver is stored as nvarchar, so CDec parses it: a row holding "5" gives 5. If
                    ' DBInfo has no row, ExecuteScalar returns Nothing and CDec turns it into 0,
                    ' which none of the upgrade steps below matches. If the table itself is
                    ' missing, the SqlCeException takes the Catch path and the method returns
                    ' False.
                    Dim DBver = CDec(cmd.ExecuteScalar())
                    ' Closed before the upgrade chain because each DB_Update_VerN opens the shared
                    ' connection itself, and opening an already open connection would throw.
                    dbConnection.Close()
                    LoggingHelpers.Logger.WriteLog("INFO: Versione database rilevata: " & DBver, LogLevels.LevelInfo)

                    ' Verifico se serve l'aggiornamento del database
                    If (DBver > CDec(My.Resources.DBVer.ToString())) Then
                        ' A file stamped with a higher version than this code requires is left
                        ' untouched, and initialization stops here without rebuilding Extensions.
                        LoggingHelpers.Logger.WriteLog("ERRORE: Versione del database errata. (ver. " & DBver & "; req. " & My.Resources.DBVer.ToString, LogLevels.LevelError)
                        Return False
                    ElseIf DBver < CDec(My.Resources.DBVer.ToString()) Then
                        ' Il database va aggiornato, procedo
                        ' Aggiornamento alla ver. 2
                        If DBver = 1 Then
                            ' The steps run in ascending order, and each runs only when the
                            ' previous one left DBver at its input, so a ver. 2 file runs steps 3,
                            ' 4, 5 and 6 in turn. Each step commits its own transaction and
                            ' rewrites DBInfo.Ver. A failure in a later step therefore leaves the
                            ' file at the last completed version, and the next start resumes from
                            ' there.
                            LoggingHelpers.Logger.WriteLog("INFO: Il database verrà aggiornato dalla ver. 1 alla ver. 2.", LogLevels.LevelInfo)
                            ' Each DB_Update_VerN either returns True or throws, so DBver always
                            ' advances here when the call returns, and a failure skips the rest of
                            ' the chain through the Catch blocks.
                            If DB_Update_Ver2() Then DBver = 2
                            LoggingHelpers.Logger.WriteLog("INFO: Il database è stato aggiornato correttamente.", LogLevels.LevelInfo)
                        End If

                        ' Aggiornamento alla ver. 3
                        If DBver = 2 Then
                            LoggingHelpers.Logger.WriteLog("INFO: Il database verrà aggiornato dalla ver. 2 alla ver. 3.", LogLevels.LevelInfo)
                            ' Step 3 adds Alerts and HotelData, and adds Rooms.CheckIn when that
                            ' column is absent.
                            If DB_Update_Ver3() Then DBver = 3
                            LoggingHelpers.Logger.WriteLog("INFO: Il database è stato aggiornato correttamente.", LogLevels.LevelInfo)
                        End If

                        ' Aggiornamento alla ver. 4
                        If DBver = 3 Then
                            LoggingHelpers.Logger.WriteLog("INFO: Il database verrà aggiornato dalla ver. 3 alla ver. 4.", LogLevels.LevelInfo)
                            ' Step 4 adds ID primary keys to Calls, RoomsActLog and TimedReminders
                            ' wherever one is missing.
                            If DB_Update_Ver4() Then DBver = 4
                            LoggingHelpers.Logger.WriteLog("INFO: Il database è stato aggiornato correttamente.", LogLevels.LevelInfo)
                        End If

                        ' Aggiornamento alla ver. 5
                        If DBver = 4 Then
                            LoggingHelpers.Logger.WriteLog("INFO: Il database verrà aggiornato dalla ver. 4 alla ver. 5.", LogLevels.LevelInfo)
                            ' Step 5 removes empty HotelData names and makes Name the primary key.
                            If DB_Update_Ver5() Then DBver = 5
                            LoggingHelpers.Logger.WriteLog("INFO: Il database è stato aggiornato correttamente.", LogLevels.LevelInfo)
                        End If

                        ' Aggiornamento alla ver. 6
                        If DBver = 5 Then
                            LoggingHelpers.Logger.WriteLog("INFO: Il database verrà aggiornato dalla ver. 5 alla ver. 6.", LogLevels.LevelInfo)
                            ' Step 6 adds primary keys on Rooms.Ext, Extensions.Ext and
                            ' DBInfo.Ver. A new schema step must be appended after this block with
                            ' the same pattern, and also added to DBCreateTables.
                            If DB_Update_Ver6() Then DBver = 6
                            LoggingHelpers.Logger.WriteLog("INFO: Il database è stato aggiornato correttamente.", LogLevels.LevelInfo)
                        End If
                    End If

                    ' Reopened for the Extensions rebuild. The rebuild runs on every start with an
                    ' existing file, whether or not an upgrade ran.
                    dbConnection.Open()

                    ' Svuoto la tabella degli interni
                    cmd = New SqlServerCe.SqlCeCommand("DELETE FROM Extensions", dbConnection)
                    ' Extensions is emptied and refilled so that each start re-evaluates isGroup
                    ' against the groupList passed in this time.
                    cmd.ExecuteNonQuery()

                    ' Popolo la tabella degli interni Estrapolandoli dalle chiamate presenti.
                    cmd = New SqlServerCe.SqlCeCommand("SELECT Ext FROM Calls GROUP BY Ext HAVING Ext <> '' ORDER BY Ext", dbConnection)
                    ' The reader stays open on the shared connection while each of its rows is
                    ' inserted below.
                    Dim reader As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        ' Trim removes surrounding spaces before the group test and the insert.
                        ' The stored Ext is therefore the trimmed form.
                        Dim extNum As String = Trim(reader("Ext"))
                        ' The result of func_isGroup for this extension and groupList is the value
                        ' written to the isGroup bit.
                        Dim flagGr As Boolean = SMDRAppSvc.Module1.func_isGroup(extNum, groupList)

                        ' A fresh command with its own two parameters is built for every row.
                        ' Reassigning cmd does not affect the running query, which is read through
                        ' reader.
                        cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [Extensions] ([Ext],[isGroup]) VALUES (@Ext, @Group)", dbConnection)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                        cmd.Parameters.Add(SQLparam1)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Group", SqlDbType.Bit)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Ext").Value = extNum
                        cmd.Parameters("@Group").Value = flagGr
                        cmd.ExecuteNonQuery()
                    End While
                    reader.Close()
                    reader = Nothing

                    ' Popolo la tabella delle camere Estrapolandole dalla lista pre-esistente ovvero dagli interni rilavati dalle chiamate presenti.
                    cmd = New SqlServerCe.SqlCeCommand("SELECT Ext FROM Rooms ORDER BY Ext", dbConnection)
                    reader = cmd.ExecuteReader()
                    Dim resExt As Integer
                    While reader.Read()
                        Dim roomExt As String = Trim(reader("Ext"))
                        Dim flagGr As Boolean = SMDRAppSvc.Module1.func_isGroup(roomExt, groupList)

                        ' Counting first avoids inserting an Ext already taken from Calls, which
                        ' would collide with the Extensions primary key in current schemas.
                        cmd = New SqlServerCe.SqlCeCommand("SELECT COUNT(*) AS Cnt FROM Extensions WHERE Ext = @Ext", dbConnection)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Ext").Value = roomExt
                        resExt = CInt(cmd.ExecuteScalar())

                        ' Example: Calls holds 101 and 102, and Rooms holds 102 and 201. Extension
                        ' 102 counts 1 and is skipped, while 201 counts 0 and is inserted with its
                        ' own group flag.
                        If resExt = 0 Then
                            Dim cmd2 As New SqlServerCe.SqlCeCommand("INSERT INTO [Extensions] ([Ext],[isGroup]) VALUES (@Ext, @Group)", dbConnection)
                            Dim SQLparam2 As New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                            cmd2.Parameters.Add(SQLparam2)
                            SQLparam2 = New SqlServerCe.SqlCeParameter("@Group", SqlDbType.Bit)
                            cmd2.Parameters.Add(SQLparam2)
                            cmd2.Parameters("@Ext").Value = roomExt
                            cmd2.Parameters("@Group").Value = flagGr
                            cmd2.ExecuteNonQuery()
                        End If

                    End While

                    ' Elimino i gruppi dalla tabella chiamate
                    cmd = New SqlServerCe.SqlCeCommand("DELETE FROM [Calls] WHERE (Ext IN (SELECT Ext FROM Extensions WHERE (isGroup = 'True')))", dbConnection)
                    ' ExecuteNonQuery returns the number of deleted calls, which is logged at
                    ' debug level.
                    Dim intRetDel As Integer = cmd.ExecuteNonQuery()
                    LoggingHelpers.Logger.WriteLog("DEBUG: InitDB->PurgeDB - Eliminati " & intRetDel & " record.", LogLevels.LevelDebug)

                    dbConnection.Close()

                End If

                ' Both the creation path and the existing-file path reach this line only after
                ' every step has succeeded.
                dbInitialized = True

                Return True

            Catch ex As SqlServerCe.SqlCeException
                ' Closing before the rethrow leaves the connection ready, so a caller that catches
                ' DBBusyException can call InitDatabase again.
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                    Throw New SMDRAppSvc.DBBusyException
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->initDB() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                    Return False
                End If
            Catch ex As SMDRAppSvc.DBBusyException
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                Throw
            Catch ex As Exception
                ' Any other failure lands here, including the generic exception thrown by
                ' DBCreateTables or an upgrade step. It discards the connection and clears
                ' dbInitialized, so the data methods have no connection until InitDatabase
                ' succeeds again.
                LoggingHelpers.Logger.WriteLog("DEBUG: InitDB Exception: " & ex.Message, LogLevels.LevelDebug)
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                dbConnection = Nothing
                dbInitialized = False
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Verifies the file and, if errors are found, repairs it in place, keeping every row that
        ''' can be recovered. It uses connectionString, so InitDatabase must have run first. It
        ''' neither takes dbLock nor touches the shared connection. Returns True after a clean check
        ''' or a successful repair, and False when the repair or the check throws.
        ''' </summary>
        Public Shared Function CheckAndRepairDatabase() As Boolean

            Try
                ' Using disposes the engine on every exit, including the early Return False from
                ' the inner Catch.
                Using de As New SqlServerCe.SqlCeEngine(connectionString)

                    ' Eseguo il check
                    If Not de.Verify() Then
                        ' Riparo il database
                        LoggingHelpers.Logger.WriteLog("V-INFO: DBCheck - Rilevati errori nel database.", LogLevels.LevelWarning)
                        Try
                            ' Passing Nothing as the destination connection string makes Repair
                            ' fix the source file itself rather than write a repaired copy
                            ' elsewhere.
                            de.Repair(Nothing, SqlServerCe.RepairOption.RecoverAllPossibleRows)
                        Catch ex As Exception
                            LoggingHelpers.Logger.WriteLog("ERROE: Errore durante il tentativo di riparazione del database.", LogLevels.LevelError)
                            Return False
                        End Try
                    Else
                        LoggingHelpers.Logger.WriteLog("V-INFO: DBCheck - Nessun errore rilevato nel database.", LogLevels.LevelWarning)
                        ' Tento di cancellare il file di log (debug)
                        Dim log_file = dbFilePath.Substring(0, dbFilePath.Length - 4) & ".log"
                        Try
                            ' File.Delete does not throw for a file that does not exist, so the
                            ' inner Catch only sees errors such as access or path problems, and
                            ' those never change the result.
                            IO.File.Delete(log_file)
                        Catch ex As Exception
                            LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->CheckAndRepairDB() - Errore durante la cancellazione del file di log(" & ex.Message & ")", LogLevels.LevelDebug)
                        End Try
                    End If
                End Using

                Return True

            Catch ex As Exception
                LoggingHelpers.Logger.WriteLog("DEBUG: CheckAndRepairDB exception: " & ex.Message, LogLevels.LevelDebug)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Compacts the file in place: Nothing as the destination reuses the source connection
        ''' string. It does not take dbLock. Any exception is logged at debug level and returns
        ''' False.
        ''' </summary>
        Public Shared Function CompactDatabase() As Boolean
            Try
                Dim de As New SqlServerCe.SqlCeEngine(connectionString)
                de.Compact(Nothing)
                Return True
            Catch ex As Exception
                LoggingHelpers.Logger.WriteLog("DEBUG: CompactDB Exception: " & ex.Message, LogLevels.LevelDebug)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Inserts one call and returns its new identity ID. Returns 0 on a SQL CE error other than
        ''' a lock, and Nothing on any other exception or when no identity comes back. Throws
        ''' DBBusyException when the file is locked. For a trunk call, TR links to an earlier
        ''' matching call, otherwise TR is 0.
        ''' </summary>
        Public Shared Function InsertCall(ByVal callData As SMDRAppSvc.Module1.CallObj) As Integer?
            SyncLock dbLock
                Try
                    dbConnection.Open()

                    ' Every column is supplied. TR starts at 0 and is replaced below only when a
                    ' matching earlier call exists.
                    Dim cmd As New SqlServerCe.SqlCeCommand("INSERT INTO [Calls] ([DateTime],[Ext],[CO],[DialNumber],[Duration],[ACCCode],[Type1],[Type2],[Cost],[TR]) VALUES (@DateTime, @Ext, @CO, @DialNumber,@Duration,@ACCCode,@Type1,@Type2,@Cost,@Tr)", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@DateTime", SqlDbType.DateTime)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@CO", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@DialNumber", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Duration", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@ACCCode", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Type1", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Type2", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Cost", SqlDbType.Decimal)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Tr", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    ' Each CallObj field maps to one column. Duration, Type1, Type2 and TR are
                    ' bound as Int, and Cost as Decimal into a numeric(7,2) column, which holds at
                    ' most five digits before the decimal point.
                    cmd.Parameters("@DateTime").Value = callData.DateTime
                    cmd.Parameters("@Ext").Value = callData.Ext
                    cmd.Parameters("@CO").Value = callData.CentralOffice
                    cmd.Parameters("@DialNumber").Value = callData.DialNumber
                    cmd.Parameters("@Duration").Value = callData.Duration
                    cmd.Parameters("@ACCCode").Value = callData.ACCCode
                    cmd.Parameters("@Type1").Value = callData.Type1
                    cmd.Parameters("@Type2").Value = callData.Type2
                    cmd.Parameters("@Cost").Value = callData.Cost
                    ' 0 stands for no linked call, since identity values here start at 1.
                    cmd.Parameters("@Tr").Value = CInt(0)

                    ' The lookup runs before the insert, so the new row can never match itself.
                    If callData.IsTrunkCall Then
                        ' Cerco di associare a questa una chiamata precedente (TR). L'associazione è basata su DialNumber, Type1 e CO. In questo caso, 
                        ' se lo standard SMDR restituisce per il TR un valore di CO diverso da quello della chiamata principale, non va bene. Alcuni
                        ' PBX però restituiscono CO="A" per il TR indipendentemente dal CO utilizzato in effettuazione

                        Dim cmd2 As New SqlServerCe.SqlCeCommand("SELECT TOP 1 ID FROM Calls WHERE DialNumber = @DialNumber AND CO = @CO And Type1 = @Type1 ORDER BY ID DESC", dbConnection)
                        Dim SQLparam2 As SqlServerCe.SqlCeParameter = Nothing
                        SQLparam2 = New SqlServerCe.SqlCeParameter("@DialNumber", SqlDbType.NVarChar)
                        cmd2.Parameters.Add(SQLparam2)
                        SQLparam2 = New SqlServerCe.SqlCeParameter("@CO", SqlDbType.NVarChar)
                        cmd2.Parameters.Add(SQLparam2)
                        SQLparam2 = New SqlServerCe.SqlCeParameter("@Type1", SqlDbType.Int)
                        cmd2.Parameters.Add(SQLparam2)

                        cmd2.Parameters("@DialNumber").Value = callData.DialNumber
                        cmd2.Parameters("@CO").Value = callData.CentralOffice
                        cmd2.Parameters("@Type1").Value = callData.Type1
                        cmd2.Prepare()
                        ' With no match, ExecuteScalar returns Nothing and CInt turns it into 0.
                        ' The check below then leaves TR at 0.
                        Dim resTR As Integer = CInt(cmd2.ExecuteScalar())
                        If resTR > 0 Then
                            cmd.Parameters("@Tr").Value = resTR
                        End If
                    End If

                    cmd.Prepare()
                    cmd.ExecuteNonQuery()
                    ' riprendo l'INSERT_ID
                    cmd = New SqlServerCe.SqlCeCommand("SELECT @@IDENTITY AS [LAST_ID]", dbConnection)
                    Dim intLastID As Integer? = Nothing, objLastID As Object = cmd.ExecuteScalar
                    ' intLastID stays Nothing only when ExecuteScalar itself returns Nothing.
                    If objLastID IsNot Nothing Then intLastID = CInt(objLastID)

                    dbConnection.Close()
                    Return intLastID

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->PushData() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        ' A SQL CE error other than a lock returns 0, not Nothing. Since 0 is
                        ' never a real ID, callers have to treat both 0 and Nothing as no row
                        ' inserted.
                        Return CInt(0)
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    ' Any other exception is swallowed without logging and returns Nothing.
                    Return Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Loads one call by ID into a new CallObj. Returns Nothing when callId is Nothing, when no
        ''' row matches, or on an error other than a lock. Throws DBBusyException when the file is
        ''' locked.
        ''' </summary>
        Public Shared Function GetCallById(ByVal callId As Integer?) As SMDRAppSvc.Module1.CallObj
            Dim ao As SMDRAppSvc.Module1.CallObj = Nothing

            ' Returns before taking the lock or touching the connection.
            If callId Is Nothing Then Return ao

            SyncLock dbLock
                Try
                    dbConnection.Open()

                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT * FROM [Calls] WHERE ID = @ID", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@ID", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@ID").Value = callId
                    cmd.Prepare()
                    Dim reader As SqlServerCe.SqlCeDataReader
                    ' SingleRow lets the provider stop after the first row, and since ID is the
                    ' key of Calls the loop body runs at most once.
                    reader = cmd.ExecuteReader(CommandBehavior.SingleRow)

                    While reader.Read()
                        ao = New SMDRAppSvc.Module1.CallObj
                        ' Each field is assigned from the reader's Object value through implicit
                        ' conversion, so the column types must convert to the CallObj property
                        ' types.
                        ao.ACCCode = reader("ACCCode")
                        ao.CentralOffice = reader("CO")
                        ao.Cost = reader("Cost")
                        ao.DateTime = reader("DateTime")
                        ao.DialNumber = reader("DialNumber")
                        ao.Duration = reader("Duration")
                        ao.Ext = reader("Ext")
                        ' IsTrunkCall is filled from TR, which InsertCall writes as the linked
                        ' call ID or 0, not from a separately stored trunk flag.
                        ao.IsTrunkCall = reader("TR")
                        ao.Type1 = reader("Type1")
                        ao.Type2 = reader("Type2")
                    End While
                    reader.Close()
                    dbConnection.Close()
                    Return ao

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->getCallByID() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return Nothing
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Adds extension to Extensions with the given isGroup flag only if it is missing. An
        ''' existing row keeps its old flag even when isGroup differs. Returns True when the row
        ''' exists afterwards.
        ''' </summary>
        Public Shared Function EnsureExtension(ByVal extension As String, ByVal isGroup As Boolean) As Boolean
            SyncLock dbLock
                Try
                    dbConnection.Open()

                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT COUNT(*) AS Cnt FROM Extensions WHERE Ext = @Ext", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Ext").Value = extension
                    cmd.Prepare()
                    ' Since Ext is the key of Extensions, the count here is 0 or 1.
                    Dim res As Integer = CInt(cmd.ExecuteScalar())

                    ' The check and the insert both run under dbLock, so two calls in this process
                    ' cannot both insert the same extension.
                    If res = 0 Then
                        Dim cmd2 As New SqlServerCe.SqlCeCommand("INSERT INTO [Extensions] ([Ext],[isGroup]) VALUES (@Ext, @Group)", dbConnection)
                        Dim SQLparam2 As New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                        cmd2.Parameters.Add(SQLparam2)
                        SQLparam2 = New SqlServerCe.SqlCeParameter("@Group", SqlDbType.Bit)
                        cmd2.Parameters.Add(SQLparam2)
                        cmd2.Parameters("@Ext").Value = extension
                        cmd2.Parameters("@Group").Value = isGroup
                        cmd2.Prepare()
                        cmd2.ExecuteNonQuery()
                    End If

                    dbConnection.Close()

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->checkExt() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return False
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->checkExt() - Exception: " & ex.Message, LogLevels.LevelDebug)
                    Return False
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Records a check-in in one transaction. It creates the Rooms row if missing, appends an
        ''' open RoomsActLog entry, sets the room to status 0 with its CheckIn date, and archives
        ''' all alerts for the room. Any failure rolls back all of these steps. Throws
        ''' DBBusyException when the file is locked.
        ''' </summary>
        Public Shared Function RegisterCheckIn(ByVal room As String, ByVal checkInDate As Date) As Boolean
            SyncLock dbLock

                Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

                Try
                    dbConnection.Open()

                    ' Every command below passes SQLTrans, so the whole check-in commits or rolls
                    ' back as one unit.
                    SQLTrans = dbConnection.BeginTransaction
                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT COUNT(*) AS Cnt FROM Rooms WHERE Ext = @Room", dbConnection, SQLTrans)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Prepare()
                    Dim resExt As Integer = CInt(cmd.ExecuteScalar())

                    ' A room unknown to Rooms is created with status 0, which the update below
                    ' writes again together with the date.
                    If resExt = 0 Then
                        cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [Rooms] ([Ext],[Status]) VALUES (@Room, @Status)", dbConnection, SQLTrans)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                        cmd.Parameters.Add(SQLparam1)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Status", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Room").Value = room
                        cmd.Parameters("@Status").Value = CInt(0)
                        cmd.Prepare()
                        cmd.ExecuteNonQuery()
                    End If

                    ' Registro il check-in della camera.
                    cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [RoomsActLog] ([Ext],[CheckIn],[CheckOut],[Archived]) VALUES (@Room, @CheckIn, NULL, 0)", dbConnection, SQLTrans)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@CheckIn", SqlDbType.DateTime)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Parameters("@CheckIn").Value = checkInDate
                    cmd.Prepare()
                    cmd.ExecuteNonQuery()


                    Dim newStatus As Integer = 0
                    ' Rooms.CheckIn holds the date of the latest check-in. RegisterCheckOut sets
                    ' it back to NULL, and no other method here writes a date into it.
                    cmd = New SqlServerCe.SqlCeCommand("UPDATE [Rooms] SET Status = @NewStatus, CheckIn = @CheckIn WHERE Ext = @Room", dbConnection, SQLTrans)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@CheckIn", SqlDbType.DateTime)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@NewStatus", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Parameters("@NewStatus").Value = newStatus

                    If newStatus = 0 Then cmd.Parameters("@CheckIn").Value = checkInDate Else cmd.Parameters("@CheckIn").Value = DBNull.Value

                    cmd.Prepare()
                    cmd.ExecuteNonQuery()

                    ' Archiviao eventuali allarmi camera rimasti senza risposta
                    cmd = New SqlServerCe.SqlCeCommand("UPDATE [Alerts] SET Archived = 1 WHERE Ext = @Ext", dbConnection, SQLTrans)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Ext").Value = room
                    cmd.Prepare()
                    cmd.ExecuteNonQuery()

                    SQLTrans.Commit()
                    dbConnection.Close()

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    ' SQLTrans is still Nothing only when Open or BeginTransaction itself failed.
                    ' In that case there is nothing to roll back, and the connection is only
                    ' closed.
                    If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->RegCheckIn() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return False
                    End If
                Catch ex As Exception
                    If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return False
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Records a check-out in one transaction. It creates the room if missing, closes the
        ''' latest open log entry, sets status 1 (or 2 when room management is enabled), clears
        ''' Rooms.CheckIn, and archives the room's reminders and alerts. A missing open check-in is
        ''' only logged and does not fail the call.
        ''' </summary>
        Public Shared Function RegisterCheckOut(ByVal room As String, ByVal checkOutDate As Date) As Boolean
            SyncLock dbLock

                Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

                Try
                    dbConnection.Open()

                    SQLTrans = dbConnection.BeginTransaction
                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT COUNT(*) AS Cnt FROM Rooms WHERE Ext = @Room", dbConnection, SQLTrans)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Prepare()
                    Dim resExt As Integer = CInt(cmd.ExecuteScalar())

                    If resExt = 0 Then
                        cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [Rooms] ([Ext],[Status]) VALUES (@Room, @Status)", dbConnection, SQLTrans)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                        cmd.Parameters.Add(SQLparam1)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Status", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Room").Value = room
                        ' A room first seen at check-out is created with the same status the
                        ' update below writes: 1, or 2 when roomMgmtEnabled is set.
                        Dim intInitStatus As Integer = 1
                        If SMDRAppSvc.SMDRAppSvc.roomMgmtEnabled Then intInitStatus = 2
                        cmd.Parameters("@Status").Value = CInt(intInitStatus)
                        cmd.Prepare()
                        cmd.ExecuteNonQuery()
                    End If

                    ' cerco l'ultima attività pendente a cui associare il check-out
                    cmd = New SqlServerCe.SqlCeCommand("SELECT TOP 1 ID From [RoomsActLog] WHERE Ext = @Room AND Archived = 0 AND CheckIn <= @Date AND CheckOut IS NULL ORDER BY CheckIn DESC, ID DESC", dbConnection, SQLTrans)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Parameters("@Date").Value = checkOutDate
                    cmd.Prepare()
                    ' When no row matches, ExecuteScalar returns Nothing, which leaves the
                    ' nullable without a value and takes the Else branch.
                    Dim intActLogID As Integer? = cmd.ExecuteScalar()
                    If intActLogID.HasValue Then
                        cmd = New SqlServerCe.SqlCeCommand("UPDATE [RoomsActLog] SET Checkout = @Date WHERE ID = @ID", dbConnection, SQLTrans)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@ID", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@ID").Value = intActLogID
                        cmd.Parameters("@Date").Value = checkOutDate
                        cmd.Prepare()
                        cmd.ExecuteNonQuery()
                    Else
                        ' qui non doveva essere stato trovato un check-in?
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->RegisterCheckOut - Warning, no check-in found (ext: " & room & ").", LogLevels.LevelDebug)
                    End If

                    ' Status 2 is set only at check-out, here and at room creation above.
                    ' UpdateRoomStatus is the only step that moves it on to 1.
                    Dim newStatus As Integer = 1
                    ' roomMgmtEnabled is read on every call, so changing it affects the next
                    ' check-out without a restart.
                    If SMDRAppSvc.SMDRAppSvc.roomMgmtEnabled Then newStatus = 2
                    cmd = New SqlServerCe.SqlCeCommand("UPDATE [Rooms] SET Status = @NewStatus, CheckIn = @CheckIn WHERE Ext = @Room", dbConnection, SQLTrans)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@NewStatus", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@CheckIn", SqlDbType.DateTime)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Parameters("@NewStatus").Value = newStatus
                    ' Rooms.CheckIn goes back to NULL, and only a later RegisterCheckIn sets it to
                    ' a date again.
                    cmd.Parameters("@CheckIn").Value = DBNull.Value

                    cmd.Prepare()
                    cmd.ExecuteNonQuery()

                    ' Archivio eventuali promemoria camera e allarmi ancora pendenti
                    cmd = New SqlServerCe.SqlCeCommand("UPDATE [TimedReminders] SET Archived = 1 WHERE Ext = @Ext", dbConnection, SQLTrans)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Ext").Value = room
                    cmd.Prepare()
                    cmd.ExecuteNonQuery()

                    cmd = New SqlServerCe.SqlCeCommand("UPDATE [Alerts] SET Archived = 1 WHERE Ext = @Ext", dbConnection, SQLTrans)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Ext").Value = room
                    cmd.Prepare()
                    cmd.ExecuteNonQuery()

                    SQLTrans.Commit()
                    dbConnection.Close()

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->RegisterCheckOut() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return False
                    End If
                Catch ex As Exception
                    If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return False
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Starts a new timed reminder for room. It creates the room with status 0 if missing,
        ''' archives the room's existing reminders, then inserts one with Status 0, no DateEnd and
        ''' Archived 0. Unlike the check-in and check-out methods these steps use no transaction, so
        ''' each statement commits on its own. Throws DBBusyException when the file is locked.
        ''' </summary>
        Public Shared Function RegisterTimedReminder(ByVal room As String, ByVal startDate As Date) As Boolean
            SyncLock dbLock
                Try
                    dbConnection.Open()

                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT COUNT(*) AS Cnt FROM Rooms WHERE Ext = @Room", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Prepare()
                    Dim resExt As Integer = CInt(cmd.ExecuteScalar())

                    If resExt = 0 Then
                        cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [Rooms] ([Ext],[Status]) VALUES (@Room, @Status)", dbConnection)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                        cmd.Parameters.Add(SQLparam1)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Status", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Room").Value = room
                        cmd.Parameters("@Status").Value = CInt(0)
                        cmd.Prepare()
                        cmd.ExecuteNonQuery()
                    End If

                    ' Archivio eventuali allarmi timed reminder camera ancora pendenti
                    cmd = New SqlServerCe.SqlCeCommand("UPDATE [TimedReminders] SET Archived = 1 WHERE Ext = @Ext", dbConnection)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Ext").Value = room
                    cmd.Prepare()
                    cmd.ExecuteNonQuery()

                    ' inserisco un nuovo record camera con il tappo di fine
                    cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [TimedReminders] ([Ext],[DateStart],[DateEnd],[Status],[Archived]) VALUES (@Room, @Date, NULL, 0, 0)", dbConnection)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Parameters("@Date").Value = startDate
                    cmd.Prepare()
                    cmd.ExecuteNonQuery()

                    dbConnection.Close()

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->RegisterTimedReminder() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return False
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return False
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Closes the latest Status 0 reminder for room by writing the given status and endDate,
        ''' and returns its ID. Returns Nothing when no such reminder exists or on a non-SQL CE
        ''' exception, and 0 on other SQL CE errors. Throws DBBusyException when the file is locked.
        ''' Passing status 0 leaves the row selectable by the next call.
        ''' </summary>
        Public Shared Function UpdateTimedReminderStatus(ByVal room As String, ByVal endDate As Date, ByVal status As Integer) As Integer?
            SyncLock dbLock
                Try
                    dbConnection.Open()

                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT COUNT(*) AS Cnt FROM Rooms WHERE Ext = @Room", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing

                    ' Archived is not part of the filter, so an archived reminder still at Status
                    ' 0 can be picked. Ordering by DateStart and then ID makes the reminder that
                    ' RegisterTimedReminder added last win when its start is the latest.
                    cmd = New SqlServerCe.SqlCeCommand("SELECT TOP 1 ID FROM [TimedReminders] WHERE Ext = @Room AND Status = 0 ORDER BY DateStart DESC, ID DESC", dbConnection)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Prepare()
                    Dim intTimedReminderID As Integer? = cmd.ExecuteScalar()

                    If intTimedReminderID.HasValue Then
                        ' Archived is reset to 0 even when RegisterCheckOut or
                        ' RegisterTimedReminder had archived the row. The row then needs a later
                        ' ArchiveTimedReminder with the returned ID before PurgeOldHotelData can
                        ' delete it.
                        cmd = New SqlServerCe.SqlCeCommand("UPDATE [TimedReminders] SET Status = @NewStatus, DateEnd = @Date, Archived = 0 WHERE ID = @ID", dbConnection)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@NewStatus", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                        cmd.Parameters.Add(SQLparam1)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@ID", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@NewStatus").Value = status
                        cmd.Parameters("@Date").Value = endDate
                        cmd.Parameters("@ID").Value = intTimedReminderID
                        cmd.Prepare()
                        cmd.ExecuteNonQuery()
                        dbConnection.Close()
                        ' The connection is closed on both branches before returning, because the
                        ' Return leaves the Try without reaching a shared Close.
                        Return intTimedReminderID
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->UpdateTimedReminderStatus - No started timed reminder found (ext: " & room & ").", LogLevels.LevelDebug)
                        dbConnection.Close()
                        Return Nothing
                    End If

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->UpdateTimedReminderStatus() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return 0
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return Nothing
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Moves a room from status 2 to status 1 and returns True. Any other current status, or a
        ''' missing room, returns False, is logged, and leaves the row unchanged.
        ''' </summary>
        Public Shared Function UpdateRoomStatus(ByVal room As String) As Boolean
            SyncLock dbLock
                Try
                    dbConnection.Open()

                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT Status FROM Rooms WHERE Ext = @Room", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Prepare()
                    ' For a missing room, ExecuteScalar returns Nothing, giving a nullable with no
                    ' value.
                    Dim currentStatus As Integer? = cmd.ExecuteScalar()

                    If currentStatus.HasValue Then
                        ' Example: after RegisterCheckOut with room management enabled the room
                        ' holds 2, and this call makes it 1. A second call then finds 1, logs a
                        ' warning and returns False.
                        If currentStatus = 2 Then
                            cmd = New SqlServerCe.SqlCeCommand("UPDATE [Rooms] SET Status = @NewStatus WHERE Ext = @Room", dbConnection)
                            SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                            cmd.Parameters.Add(SQLparam1)
                            SQLparam1 = New SqlServerCe.SqlCeParameter("@NewStatus", SqlDbType.Int)
                            cmd.Parameters.Add(SQLparam1)
                            cmd.Parameters("@Room").Value = room
                            cmd.Parameters("@NewStatus").Value = CInt(1)
                            cmd.Prepare()
                            cmd.ExecuteNonQuery()
                        Else
                            LoggingHelpers.Logger.WriteLog("INFO-V: Non è stato possibile mettere lo stato della camera a pronta perché la camera non si trova nello stato corretto. (Camera: " & room & " Stato: " & currentStatus & ").", LogLevels.LevelWarning)
                            dbConnection.Close()
                            Return False
                        End If
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->UpdateRoomStatus() - Unable to retrieve room status (ext: " & room & ").", LogLevels.LevelDebug)
                        dbConnection.Close()
                        Return False
                    End If

                    dbConnection.Close()

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->UpdateRoomStatus() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return False
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return False
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Appends one unarchived alert and returns True. When omitted, ext and message are stored
        ''' as NULL. refId -1 means no reference and is stored as NULL, so -1 itself can never be
        ''' stored as a RefID. The new alert's ID is not returned. Throws DBBusyException when the
        ''' file is locked.
        ''' </summary>
        Public Shared Function InsertAlert(ByVal alertDate As Date, ByVal gravity As Integer, ByVal alertType As Integer, Optional ByVal ext As String = Nothing, Optional ByVal message As String = Nothing, Optional ByVal refId As Integer = -1) As Boolean

            SyncLock dbLock
                Try
                    dbConnection.Open()

                    Dim cmd As New SqlServerCe.SqlCeCommand("SELECT COUNT(*) AS Cnt FROM Rooms WHERE Ext = @Room", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing

                    ' Ext is declared nvarchar(5) and Message nvarchar(50) in the schema, which
                    ' bounds the text callers may pass.
                    cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [Alerts] ([Datetime],[Gravity],[Ext],[Message],[Type],[RefID],[Archived]) VALUES (@Date, @Gravity, @Ext, @Message, @Type, @RefID, 0)", dbConnection)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Gravity", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Ext", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Message", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Type", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@RefID", SqlDbType.Int)
                    cmd.Parameters.Add(SQLparam1)

                    cmd.Parameters("@Date").Value = alertDate
                    cmd.Parameters("@Gravity").Value = gravity
                    If ext IsNot Nothing Then
                        cmd.Parameters("@Ext").Value = ext
                    Else
                        cmd.Parameters("@Ext").Value = DBNull.Value
                    End If
                    If message IsNot Nothing Then
                        cmd.Parameters("@Message").Value = message
                    Else
                        cmd.Parameters("@Message").Value = DBNull.Value
                    End If
                    cmd.Parameters("@Type").Value = alertType
                    ' Only -1 becomes NULL. Example: refId 0 is stored as 0.
                    If refId <> -1 Then
                        cmd.Parameters("@RefID").Value = refId
                    Else
                        cmd.Parameters("@RefID").Value = DBNull.Value
                    End If

                    cmd.Prepare()

                    Dim intTimedReminderID As Integer? = cmd.ExecuteScalar()

                    dbConnection.Close()

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->insertNewAlert() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return False
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return False
                End Try

            End SyncLock

        End Function

        ''' <summary>
        ''' Sets Archived on one reminder by ID and returns True, even when no row has that ID. A
        ''' locked file is retried: each failure closes the connection, lowers intTimeout and sleeps
        ''' one second. After ten failures the method logs once and returns False. Other failures
        ''' return False at once.
        ''' </summary>
        Public Shared Function ArchiveTimedReminder(ByVal id As Integer) As Boolean
            SyncLock dbLock
                Dim intTimeout As Integer = 10
                ' dbLock is held across every sleep, so all other data methods wait for up to ten
                ' seconds while this retries.
                Do
                    Try
                        dbConnection.Open()

                        Dim cmd As New SqlServerCe.SqlCeCommand("UPDATE [TimedReminders] SET Archived = 1 WHERE ID = @ID", dbConnection)
                        Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@ID", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@ID").Value = id
                        cmd.Prepare()

                        Dim intRetDel As Integer = cmd.ExecuteNonQuery()

                        dbConnection.Close()

                        Return True

                    Catch ex As SqlServerCe.SqlCeException
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                            intTimeout -= 1
                            ' The sleep comes before the zero check, so even the tenth failure
                            ' waits one second before the loop ends.
                            Threading.Thread.Sleep(1000)
                            ' Only the tenth lock failure is logged; the earlier ones retry
                            ' without a log entry.
                            If intTimeout = 0 Then
                                LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->ArchiveTimedReminder() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            End If
                        Else
                            LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->ArchiveTimedReminder() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            Return False
                        End If
                    Catch ex As Exception
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        Return False
                    End Try
                Loop While intTimeout

                ' Reached only after ten lock failures. Loop While converts intTimeout to Boolean,
                ' which is False only at 0, and that ends the loop.
                Return False
            End SyncLock
        End Function

        ''' <summary>
        ''' Marks one alert as archived, with the same ten-attempt, one-second retry on a locked
        ''' file as ArchiveTimedReminder. Returns True even when no row has that ID.
        ''' </summary>
        Public Shared Function ArchiveAlert(ByVal id As Integer) As Boolean
            SyncLock dbLock
                Dim intTimeout As Integer = 10
                Do
                    Try
                        dbConnection.Open()

                        Dim cmd As New SqlServerCe.SqlCeCommand("UPDATE [Alerts] SET Archived = 1 WHERE ID = @ID", dbConnection)
                        Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@ID", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@ID").Value = id
                        cmd.Prepare()

                        ' ExecuteNonQuery returns 0 when no alert has this ID, and the method
                        ' still returns True.
                        Dim intRetDel As Integer = cmd.ExecuteNonQuery()

                        dbConnection.Close()

                        Return True

                    Catch ex As SqlServerCe.SqlCeException
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                            intTimeout -= 1
                            Threading.Thread.Sleep(1000)
                            If intTimeout = 0 Then
                                LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->ArchiveAlert() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            End If
                        Else
                            LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->ArchiveAlert() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            Return False
                        End If
                    Catch ex As Exception
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        Return False
                    End Try
                Loop While intTimeout

                ' Reached only after the tenth lock failure, once intTimeout has counted down to
                ' 0.
                Return False
            End SyncLock
        End Function

        ''' <summary>
        ''' Marks one RoomsActLog entry as archived, with the same retry rule. Archived entries are
        ''' skipped by RegisterCheckOut and become eligible for PurgeOldHotelData.
        ''' </summary>
        Public Shared Function ArchiveCheckOut(ByVal id As Integer) As Boolean
            SyncLock dbLock
                Dim intTimeout As Integer = 10
                Do
                    Try
                        dbConnection.Open()

                        Dim cmd As New SqlServerCe.SqlCeCommand("UPDATE [RoomsActLog] SET Archived = 1 WHERE ID = @ID", dbConnection)
                        Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@ID", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@ID").Value = id
                        cmd.Prepare()

                        ' The affected count is 0 when no entry has this ID, and the method still
                        ' returns True.
                        Dim intRetDel As Integer = cmd.ExecuteNonQuery()

                        dbConnection.Close()

                        Return True

                    Catch ex As SqlServerCe.SqlCeException
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                            intTimeout -= 1
                            Threading.Thread.Sleep(1000)
                            If intTimeout = 0 Then
                                LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->ArchiveCheckOut() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            End If
                        Else
                            LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->ArchiveCheckOut() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            Return False
                        End If
                    Catch ex As Exception
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        Return False
                    End Try
                Loop While intTimeout

                Return False
            End SyncLock
        End Function

        ''' <summary>
        ''' Clears Archived on one RoomsActLog entry, with the same retry rule. The entry is only
        ''' picked up again by RegisterCheckOut if its CheckOut is still NULL.
        ''' </summary>
        Public Shared Function UnarchiveCheckOut(ByVal id As Integer) As Boolean
            SyncLock dbLock
                Dim intTimeout As Integer = 10
                Do
                    Try
                        dbConnection.Open()

                        ' An entry that already has a CheckOut becomes unarchived but stays
                        ' closed, so RegisterCheckOut still skips it.
                        Dim cmd As New SqlServerCe.SqlCeCommand("UPDATE [RoomsActLog] SET Archived = 0 WHERE ID = @ID", dbConnection)
                        Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@ID", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@ID").Value = id
                        cmd.Prepare()

                        Dim intRetDel As Integer = cmd.ExecuteNonQuery()

                        dbConnection.Close()

                        Return True

                    Catch ex As SqlServerCe.SqlCeException
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                            intTimeout -= 1
                            Threading.Thread.Sleep(1000)
                            If intTimeout = 0 Then
                                LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->UnArchiveCheckOut() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            End If
                        Else
                            LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->UnArchiveCheckOut() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            Return False
                        End If
                    Catch ex As Exception
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        Return False
                    End Try
                Loop While intTimeout

                Return False
            End SyncLock
        End Function

        ''' <summary>
        ''' Deletes one RoomsActLog entry by ID with the same ten-attempt retry on a locked file,
        ''' and returns True even when no row matched. Rooms.Status and Rooms.CheckIn are left
        ''' unchanged, even when the deleted entry was the room's open stay.
        ''' </summary>
        Public Shared Function DeleteCheckOut(ByVal id As Integer) As Boolean
            SyncLock dbLock
                Dim intTimeout As Integer = 10
                Do
                    Try
                        dbConnection.Open()

                        Dim cmd As New SqlServerCe.SqlCeCommand("DELETE FROM [RoomsActLog] WHERE ID = @ID", dbConnection)
                        Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@ID", SqlDbType.Int)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@ID").Value = id
                        cmd.Prepare()

                        Dim intRetDel As Integer = cmd.ExecuteNonQuery()

                        dbConnection.Close()

                        Return True

                    Catch ex As SqlServerCe.SqlCeException
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                            intTimeout -= 1
                            Threading.Thread.Sleep(1000)
                            If intTimeout = 0 Then
                                LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DeleteCheckOut() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            End If
                        Else
                            LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DeleteCheckOut() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            Return False
                        End If
                    Catch ex As Exception
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        Return False
                    End Try
                Loop While intTimeout

                Return False
            End SyncLock
        End Function

        ''' <summary>
        ''' Deletes every call whose DateTime is strictly before beforeDate, so a call exactly at
        ''' beforeDate is kept. Uses the same retry rule as ArchiveTimedReminder, and leaves the
        ''' other tables untouched.
        ''' </summary>
        Public Shared Function PurgeOldData(ByVal beforeDate As Date) As Boolean
            SyncLock dbLock
                Dim intTimeout As Integer = 10
                Do
                    Try
                        dbConnection.Open()

                        ' Calls with a NULL DateTime never satisfy the comparison and are kept.
                        Dim cmd As New SqlServerCe.SqlCeCommand("DELETE FROM [Calls] WHERE DateTime < @Date", dbConnection)
                        Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Date").Value = beforeDate
                        cmd.Prepare()

                        ' The number of deleted calls is logged at warning level on every
                        ' successful run, including 0.
                        Dim intRetDel As Integer = cmd.ExecuteNonQuery()
                        LoggingHelpers.Logger.WriteLog("V-INFO: PurgeDB - Eliminati " & intRetDel & " record.", LogLevels.LevelWarning)

                        dbConnection.Close()

                        Return True

                    Catch ex As SqlServerCe.SqlCeException
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                            intTimeout -= 1
                            Threading.Thread.Sleep(1000)
                            If intTimeout = 0 Then
                                LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->PurgeOldData() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            End If
                        Else
                            LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->PurgeOldData() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            Return False
                        End If
                    Catch ex As Exception
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        Return False
                    End Try
                Loop While intTimeout

                Return False
            End SyncLock
        End Function

        ''' <summary>
        ''' Deletes archived RoomsActLog, TimedReminders and Alerts rows dated before beforeDate in
        ''' one transaction, so all three purges commit together or none does. It uses the same
        ''' ten-attempt retry on a locked file. Rows not archived are kept whatever their age.
        ''' </summary>
        Public Shared Function PurgeOldHotelData(ByVal beforeDate As Date) As Boolean
            SyncLock dbLock
                Dim intTimeout As Integer = 10
                Do
                    ' Declared inside the loop so that each attempt starts with no transaction,
                    ' and a rollback in the Catch only touches this attempt's transaction.
                    Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing
                    Try
                        dbConnection.Open()
                        SQLTrans = dbConnection.BeginTransaction
                        ' A closed stay is dated by its CheckOut and an open one by its CheckIn,
                        ' and the bound here is inclusive. Example: with beforeDate on day 10, a
                        ' stay from day 5 to day 12 is kept, and one from day 5 to day 10 is
                        ' deleted.
                        Dim cmd As New SqlServerCe.SqlCeCommand("DELETE FROM [RoomsActLog] WHERE (CASE WHEN CheckOut IS NULL THEN CheckIn ELSE CheckOut END <= @Date) AND (Archived='True')", dbConnection, SQLTrans)
                        Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Date").Value = beforeDate
                        cmd.Prepare()

                        Dim intRetDel As Integer = cmd.ExecuteNonQuery()
                        LoggingHelpers.Logger.WriteLog("V-INFO: PurgeRoomsActLog - Eliminati " & intRetDel & " record.", LogLevels.LevelWarning)

                        ' Reminders are dated by DateStart with a strict bound, so one started
                        ' exactly at beforeDate is kept, unlike a log entry closed at that
                        ' instant.
                        cmd = New SqlServerCe.SqlCeCommand("DELETE FROM [TimedReminders] WHERE (DateStart < @Date) AND (Archived = 1)", dbConnection, SQLTrans)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Date").Value = beforeDate
                        cmd.Prepare()

                        intRetDel = cmd.ExecuteNonQuery()
                        LoggingHelpers.Logger.WriteLog("V-INFO: PurgeTimedReminders - Eliminati " & intRetDel & " record.", LogLevels.LevelWarning)

                        ' Alerts are dated by their own DateTime with the same strict bound as
                        ' reminders.
                        cmd = New SqlServerCe.SqlCeCommand("DELETE FROM [Alerts] WHERE (Datetime < @Date) AND (Archived = 1)", dbConnection, SQLTrans)
                        SQLparam1 = New SqlServerCe.SqlCeParameter("@Date", SqlDbType.DateTime)
                        cmd.Parameters.Add(SQLparam1)
                        cmd.Parameters("@Date").Value = beforeDate
                        cmd.Prepare()

                        intRetDel = cmd.ExecuteNonQuery()
                        LoggingHelpers.Logger.WriteLog("V-INFO: PurgeAlerts - Eliminati " & intRetDel & " record.", LogLevels.LevelWarning)

                        SQLTrans.Commit()
                        dbConnection.Close()

                        Return True

                    Catch ex As SqlServerCe.SqlCeException
                        If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                            intTimeout -= 1
                            Threading.Thread.Sleep(1000)
                            If intTimeout = 0 Then
                                LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->PurgeOldHotelData() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            End If
                        Else
                            LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->PurgeOldHotelData() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                            Return False
                        End If
                    Catch ex As Exception
                        If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                        Return False
                    End Try
                Loop While intTimeout

                Return False
            End SyncLock
        End Function


        ''' <summary>
        ''' Removes the Rooms row for room and returns True even when none existed. RoomsActLog,
        ''' TimedReminders and Alerts keep their rows for that extension, and Extensions is not
        ''' touched. Throws DBBusyException when the file is locked.
        ''' </summary>
        Public Shared Function DeleteRoom(ByVal room As String) As Boolean
            SyncLock dbLock
                Try
                    dbConnection.Open()

                    Dim cmd As New SqlServerCe.SqlCeCommand("DELETE FROM [Rooms] WHERE Ext = @Room", dbConnection)
                    Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                    SQLparam1 = New SqlServerCe.SqlCeParameter("@Room", SqlDbType.NVarChar)
                    cmd.Parameters.Add(SQLparam1)
                    cmd.Parameters("@Room").Value = room
                    cmd.Prepare()
                    Dim intRetDel As Integer = cmd.ExecuteNonQuery()

                    dbConnection.Close()

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DeleteRoom() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return False
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return False
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Empties Rooms only. As with DeleteRoom, the log, reminder and alert rows are left in
        ''' place.
        ''' </summary>
        Public Shared Function DeleteAllRooms() As Boolean
            SyncLock dbLock
                Try
                    dbConnection.Open()

                    Dim cmd As New SqlServerCe.SqlCeCommand("DELETE FROM [Rooms]", dbConnection)
                    ' A later RegisterCheckIn, RegisterCheckOut or RegisterTimedReminder recreates
                    ' a room row on demand.
                    Dim intRetDel As Integer = cmd.ExecuteNonQuery()

                    dbConnection.Close()

                    Return True

                Catch ex As SqlServerCe.SqlCeException
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                        Throw New SMDRAppSvc.DBBusyException
                    Else
                        LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DeleteAllRooms() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                        Return False
                    End If
                Catch ex As Exception
                    If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    Return False
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Creates the full current schema in one transaction and stamps it with
        ''' My.Resources.DBVer, so a new file never runs the upgrade steps. A table or column
        ''' added by a future DB_Update_VerN must also be added here, or new files will lack it
        ''' while their version says they have it. Failures are thrown, not returned. After a
        ''' rollback the empty file still exists, so the next start takes the existing-file path and
        ''' fails on the version read.
        ''' </summary>
        Private Shared Function DBCreateTables() As Boolean

            Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

            Try
                dbConnection.Open()

                SQLTrans = dbConnection.BeginTransaction
                ' Only Calls takes a primary key here among tables that upgrade step 4 also
                ' checks, and all of them are created keyed, so HasPrimaryKey finds nothing to add
                ' on files made by this method.
                Dim cmd As New SqlServerCe.SqlCeCommand("CREATE TABLE [Calls]([ID] [int] IDENTITY(1,1) PRIMARY KEY," & _
                    "[DateTime] [datetime] NULL,[Ext] [nvarchar](5) NULL, " & _
                    "[CO] [nvarchar](2) NULL, [DialNumber] [nvarchar](25) NULL, " & _
                    "[Duration] [int] NULL, [ACCCode] [nvarchar](10) NULL, " & _
                    "[Type1] [int] NULL, [Type2] [int] NULL, " & _
                    "[Cost] [numeric](7,2) NULL, [TR] [int])", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                ' Ext as the primary key allows at most one row per extension, which the
                ' InitDatabase rebuild relies on when it counts before inserting.
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [Extensions]" & _
                    "([Ext] [nvarchar](5) NOT NULL PRIMARY KEY,[isGroup] [bit] NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                ' Ver is the key of a table holding a single row, which every upgrade step
                ' rewrites in place.
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [DBInfo]" & _
                    "([Ver] [nvarchar](10) NOT NULL PRIMARY KEY)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                ' Rooms is keyed on Ext and includes CheckIn from the start, matching the layout
                ' that steps 3 and 6 give upgraded files.
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [Rooms]" & _
                    "([Ext] [nvarchar](5) NOT NULL PRIMARY KEY,[Status] [int] NOT NULL,[CheckIn] [datetime] NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                ' Archived has no default, so every insert into RoomsActLog has to supply it, as
                ' RegisterCheckIn does with 0.
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [RoomsActLog]([ID] [int] IDENTITY(1,1) PRIMARY KEY," & _
                    "[Ext] [nvarchar](5) NOT NULL," & _
                    "[CheckIn] [datetime] NOT NULL,[CheckOut] [datetime] NULL," & _
                    "[Archived] [bit] NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                ' Status and Archived have no defaults either, and RegisterTimedReminder supplies
                ' 0 for both.
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [TimedReminders]([ID] [int] IDENTITY(1,1) PRIMARY KEY," & _
                    "[Ext] [nvarchar](5) NOT NULL," & _
                    "[DateStart] [datetime] NOT NULL,[DateEnd] [datetime] NULL," & _
                    "[Status] [int] NOT NULL,[Archived] [bit] NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                ' DateTime and Gravity are NOT NULL, while Ext, Message, Type and RefID may be
                ' NULL, which InsertAlert uses for omitted arguments.
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [Alerts]([ID] [int] IDENTITY(1,1) PRIMARY KEY," & _
                    "[DateTime] [datetime] NOT NULL,[Gravity] [int] NOT NULL,[Ext] [nvarchar](5) NULL," & _
                    "[Message] [nvarchar](50) NULL,[Type] [int] NULL,[RefID] [int] NULL," & _
                    "[Archived] [bit] NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [HotelData]([Name] [nvarchar](50) PRIMARY KEY, " & _
                    "[Address] [nvarchar](100) NULL, [ZIPCode] [nvarchar](10) NULL, [City] [nvarchar](20) NULL, " & _
                    "[State] [nvarchar](20) NULL, [Phone] [nvarchar](20) NULL, " & _
                    "[Email] [nvarchar](50) NULL, [Logo] [image] NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' Inserisco il numero di versione del database
                cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [DBInfo] ([Ver]) VALUES (@DBVer)", dbConnection, SQLTrans)
                Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                SQLparam1 = New SqlServerCe.SqlCeParameter("@DBVer", SqlDbType.NVarChar)
                cmd.Parameters.Add(SQLparam1)
                ' The version written is the resource value itself, so on the next start the CDec
                ' in InitDatabase reads back the same number and no upgrade runs.
                cmd.Parameters("@DBVer").Value = My.Resources.DBVer.ToString()
                cmd.ExecuteNonQuery()

                SQLTrans.Commit()
                dbConnection.Close()

                Return True

            Catch ex As SqlServerCe.SqlCeException
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                    Throw New SMDRAppSvc.DBBusyException
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DBCreateTables() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                    ' The SQL CE message goes only to the debug log. The generic exception thrown
                    ' here reaches the last Catch of InitDatabase, which logs it and returns
                    ' False.
                    Throw New System.Exception("Errore durante la creazione del database.")
                End If
            Catch ex As Exception
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                Throw New System.Exception("Errore durante la creazione del database.")
            End Try

        End Function

        Private Shared Function DB_Update_Ver1() As Boolean

            Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

            Try
                dbConnection.Open()

                SQLTrans = dbConnection.BeginTransaction
                Dim cmd As New SqlServerCe.SqlCeCommand("CREATE TABLE [Calls]([ID] [int] IDENTITY(1,1) PRIMARY KEY," & _
                    "[DateTime] [datetime] NULL,[Ext] [nvarchar](5) NULL, " & _
                    "[CO] [nvarchar](2) NULL, [DialNumber] [nvarchar](25) NULL, " & _
                    "[Duration] [int] NULL, [ACCCode] [nvarchar](10) NULL, " & _
                    "[Type1] [int] NULL, [Type2] [int] NULL, " & _
                    "[Cost] [numeric](7,2) NULL, [TR] [int])", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [Extensions]" & _
                    "([Ext] [nvarchar](5) NOT NULL,[isGroup] [bit] NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [DBInfo]" & _
                    "([Ver] [nvarchar](10) NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' Inserisco il numero di versione del database
                cmd = New SqlServerCe.SqlCeCommand("INSERT INTO [DBInfo] ([Ver]) VALUES (@DBVer)", dbConnection, SQLTrans)
                Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                SQLparam1 = New SqlServerCe.SqlCeParameter("@DBVer", SqlDbType.NVarChar)
                cmd.Parameters.Add(SQLparam1)
                cmd.Parameters("@DBVer").Value = "1"
                cmd.ExecuteNonQuery()

                SQLTrans.Commit()
                dbConnection.Close()

                Return True

            Catch ex As SqlServerCe.SqlCeException
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                    Throw New SMDRAppSvc.DBBusyException
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DB_Update_Ver1() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                    Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 1")
                End If
            Catch ex As Exception
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 1")
            End Try

        End Function


        ''' <summary>
        ''' Adds Rooms, RoomsActLog and TimedReminders in one transaction and sets DBInfo.Ver to
        ''' "2". It returns True or throws, never False. Rooms is created without a key here; step 6
        ''' adds it.
        ''' </summary>
        Private Shared Function DB_Update_Ver2() As Boolean

            Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

            Try
                dbConnection.Open()

                SQLTrans = dbConnection.BeginTransaction
                Dim cmd As New SqlServerCe.SqlCeCommand("CREATE TABLE [Rooms]" & _
                    "([Ext] [nvarchar](5) NOT NULL,[Status] [int] NOT NULL,[CheckIn] [datetime] NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [RoomsActLog]([ID] [int] IDENTITY(1,1) PRIMARY KEY," & _
                    "[Ext] [nvarchar](5) NOT NULL," & _
                    "[CheckIn] [datetime] NOT NULL,[CheckOut] [datetime] NULL," & _
                    "[Archived] [bit] NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [TimedReminders]([ID] [int] IDENTITY(1,1) PRIMARY KEY," & _
                    "[Ext] [nvarchar](5) NOT NULL," & _
                    "[DateStart] [datetime] NOT NULL,[DateEnd] [datetime] NULL," & _
                    "[Status] [int] NOT NULL,[Archived] [bit] NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' Aggiorno il numero di versione del database
                cmd = New SqlServerCe.SqlCeCommand("UPDATE [DBInfo] SET Ver = @DBVER", dbConnection, SQLTrans)
                Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                SQLparam1 = New SqlServerCe.SqlCeParameter("@DBVer", SqlDbType.NVarChar)
                cmd.Parameters.Add(SQLparam1)
                ' An UPDATE without WHERE rewrites every DBInfo row, and files this code creates
                ' hold exactly one.
                cmd.Parameters("@DBVer").Value = "2"
                cmd.Prepare()
                cmd.ExecuteNonQuery()


                SQLTrans.Commit()
                dbConnection.Close()

                Return True

            Catch ex As SqlServerCe.SqlCeException
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                    Throw New SMDRAppSvc.DBBusyException
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DB_Update_Ver2() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                    Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 2")
                End If
            Catch ex As Exception
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 2")
            End Try

        End Function

        ''' <summary>
        ''' Adds Alerts and HotelData, adds Rooms.CheckIn when missing, and sets DBInfo.Ver to "3",
        ''' all in one transaction.
        ''' </summary>
        Private Shared Function DB_Update_Ver3() As Boolean

            Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

            Try
                dbConnection.Open()

                SQLTrans = dbConnection.BeginTransaction
                Dim cmd As New SqlServerCe.SqlCeCommand("CREATE TABLE [Alerts]([ID] [int] IDENTITY(1,1) PRIMARY KEY," & _
                    "[DateTime] [datetime] NOT NULL,[Gravity] [int] NOT NULL,[Ext] [nvarchar](5) NULL," & _
                    "[Message] [nvarchar](50) NULL,[Type] [int] NULL,[RefID] [int] NULL," & _
                    "[Archived] [bit] NOT NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                cmd = New SqlServerCe.SqlCeCommand("CREATE TABLE [HotelData]([Name] [nvarchar](50) PRIMARY KEY, " & _
                    "[Address] [nvarchar](100) NULL, [ZIPCode] [nvarchar](10) NULL, [City] [nvarchar](20) NULL, " & _
                    "[State] [nvarchar](20) NULL, [Phone] [nvarchar](20) NULL, " & _
                    "[Email] [nvarchar](50) NULL, [Logo] [image] NULL)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' INFORMATION_SCHEMA.COLUMNS lets the step skip the ALTER on files whose Rooms
                ' table already has CheckIn, such as those from step 2 above, which creates it.
                ' Adding a column that already exists would fail and roll back the whole step.
                cmd = New SqlServerCe.SqlCeCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Rooms' AND COLUMN_NAME = 'CheckIn'", dbConnection, SQLTrans)
                If CInt(cmd.ExecuteScalar()) = 0 Then
                    cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [Rooms] ADD [CheckIn] [datetime] NULL", dbConnection, SQLTrans)
                    cmd.ExecuteNonQuery()
                End If

                ' Aggiorno il numero di versione del database
                cmd = New SqlServerCe.SqlCeCommand("UPDATE [DBInfo] SET Ver = @DBVER", dbConnection, SQLTrans)
                Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                SQLparam1 = New SqlServerCe.SqlCeParameter("@DBVer", SqlDbType.NVarChar)
                cmd.Parameters.Add(SQLparam1)
                cmd.Parameters("@DBVer").Value = "3"
                cmd.Prepare()
                cmd.ExecuteNonQuery()

                SQLTrans.Commit()
                dbConnection.Close()

                Return True

            Catch ex As SqlServerCe.SqlCeException
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                    Throw New SMDRAppSvc.DBBusyException
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DB_Update_Ver3() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                    Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 3")
                End If
            Catch ex As Exception
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 3")
            End Try

        End Function

        ''' <summary>
        ''' Adds the ID primary key to Calls, RoomsActLog and TimedReminders only where a table
        ''' lacks one, then sets DBInfo.Ver to "4", in one transaction.
        ''' </summary>
        Private Shared Function DB_Update_Ver4() As Boolean

            Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

            Try
                dbConnection.Open()

                SQLTrans = dbConnection.BeginTransaction
                Dim cmd As SqlServerCe.SqlCeCommand
                ' Checking first keeps the step from failing on tables already created with an
                ' inline PRIMARY KEY, as step 2 creates RoomsActLog and TimedReminders.
                If Not HasPrimaryKey("Calls", SQLTrans) Then
                    cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [Calls] ADD PRIMARY KEY (ID)", dbConnection, SQLTrans)
                    cmd.ExecuteNonQuery()
                End If

                If Not HasPrimaryKey("RoomsActLog", SQLTrans) Then
                    cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [RoomsActLog] ADD PRIMARY KEY (ID)", dbConnection, SQLTrans)
                    cmd.ExecuteNonQuery()
                End If

                If Not HasPrimaryKey("TimedReminders", SQLTrans) Then
                    cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [TimedReminders] ADD PRIMARY KEY (ID)", dbConnection, SQLTrans)
                    cmd.ExecuteNonQuery()
                End If

                ' Aggiorno il numero di versione del database
                cmd = New SqlServerCe.SqlCeCommand("UPDATE [DBInfo] SET Ver = @DBVER", dbConnection, SQLTrans)
                Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                SQLparam1 = New SqlServerCe.SqlCeParameter("@DBVer", SqlDbType.NVarChar)
                cmd.Parameters.Add(SQLparam1)
                cmd.Parameters("@DBVer").Value = "4"
                cmd.Prepare()
                cmd.ExecuteNonQuery()

                SQLTrans.Commit()
                dbConnection.Close()

                Return True

            Catch ex As SqlServerCe.SqlCeException
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                    Throw New SMDRAppSvc.DBBusyException
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DB_Update_Ver4() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                    Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 4")
                End If
            Catch ex As Exception
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 4")
            End Try

        End Function

        ''' <summary>
        ''' Counts PRIMARY KEY constraints on tableName through INFORMATION_SCHEMA. It opens nothing
        ''' itself, so it must run on the already open shared connection and inside the caller's
        ''' transaction.
        ''' </summary>
        Private Shared Function HasPrimaryKey(ByVal tableName As String, ByVal trans As SqlServerCe.SqlCeTransaction) As Boolean
            Dim cmd As New SqlServerCe.SqlCeCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS WHERE TABLE_NAME = @Table AND CONSTRAINT_TYPE = 'PRIMARY KEY'", dbConnection, trans)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@Table", SqlDbType.NVarChar))
            cmd.Parameters("@Table").Value = tableName
            Return CInt(cmd.ExecuteScalar()) > 0
        End Function

        ''' <summary>
        ''' Makes HotelData.Name NOT NULL and its primary key, then sets DBInfo.Ver to "5", all in
        ''' one transaction.
        ''' </summary>
        Private Shared Function DB_Update_Ver5() As Boolean

            Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

            Try
                dbConnection.Open()

                SQLTrans = dbConnection.BeginTransaction
                ' Riparo eventuali valori vuoti sulla tabella HotelData
                Dim cmd As New SqlServerCe.SqlCeCommand("DELETE FROM [HotelData] WHERE Name = ''", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()
                cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [HotelData] ALTER COLUMN [Name] [nvarchar](50) NOT NULL", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' The inner Try keeps a failed ADD PRIMARY KEY from ending the step at once. The
                ' fallback deletes every HotelData row and tries once more, and a second failure
                ' propagates to the outer Catch, which rolls back the whole step.
                Try
                    cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [HotelData] ADD PRIMARY KEY (Name)", dbConnection, SQLTrans)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Svuoto la tabella HotelData e riprovo ad aggiungere la chiave primaria.
                    cmd = New SqlServerCe.SqlCeCommand("DELETE FROM [HotelData]", dbConnection, SQLTrans)
                    cmd.ExecuteNonQuery()
                    cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [HotelData] ADD PRIMARY KEY (Name)", dbConnection, SQLTrans)
                    cmd.ExecuteNonQuery()
                End Try

                ' Aggiorno il numero di versione del database
                cmd = New SqlServerCe.SqlCeCommand("UPDATE [DBInfo] SET Ver = @DBVER", dbConnection, SQLTrans)
                Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                SQLparam1 = New SqlServerCe.SqlCeParameter("@DBVer", SqlDbType.NVarChar)
                cmd.Parameters.Add(SQLparam1)
                cmd.Parameters("@DBVer").Value = "5"
                cmd.Prepare()
                cmd.ExecuteNonQuery()

                SQLTrans.Commit()
                dbConnection.Close()

                Return True

            Catch ex As SqlServerCe.SqlCeException
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                    Throw New SMDRAppSvc.DBBusyException
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DB_Update_Ver5() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                    Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 5")
                End If
            Catch ex As Exception
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 5")
            End Try

        End Function

        ''' <summary>
        ''' Adds primary keys on Rooms.Ext, Extensions.Ext and DBInfo.Ver, then sets DBInfo.Ver to
        ''' "6". No existence check is made, so the step needs these tables to have no key yet and
        ''' their key columns to hold unique, non-null values.
        ''' </summary>
        Private Shared Function DB_Update_Ver6() As Boolean

            Dim SQLTrans As SqlServerCe.SqlCeTransaction = Nothing

            Try
                dbConnection.Open()

                SQLTrans = dbConnection.BeginTransaction
                Dim cmd As New SqlServerCe.SqlCeCommand("ALTER TABLE [Rooms] ALTER COLUMN [Ext] [nvarchar](5) NOT NULL", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' Duplicate Ext values in Rooms make this ALTER fail. The whole step then rolls
                ' back, the generic exception reaches InitDatabase, and it returns False with the
                ' file still at ver. 5.
                cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [Rooms] ADD PRIMARY KEY (Ext)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [Extensions] ALTER COLUMN [Ext] [nvarchar](5) NOT NULL", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' Extensions is rebuilt only after the upgrade chain, so duplicates left over from
                ' before the rebuild can still be present when this key is added.
                cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [Extensions] ADD PRIMARY KEY (Ext)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [DBInfo] ALTER COLUMN [Ver] [nvarchar](10) NOT NULL", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' DBInfo must hold a single distinct Ver value for the key to be added.
                cmd = New SqlServerCe.SqlCeCommand("ALTER TABLE [DBInfo] ADD PRIMARY KEY (Ver)", dbConnection, SQLTrans)
                cmd.ExecuteNonQuery()

                ' Aggiorno il numero di versione del database
                cmd = New SqlServerCe.SqlCeCommand("UPDATE [DBInfo] SET Ver = @DBVER", dbConnection, SQLTrans)
                Dim SQLparam1 As SqlServerCe.SqlCeParameter = Nothing
                SQLparam1 = New SqlServerCe.SqlCeParameter("@DBVer", SqlDbType.NVarChar)
                cmd.Parameters.Add(SQLparam1)
                cmd.Parameters("@DBVer").Value = "6"
                cmd.Prepare()
                cmd.ExecuteNonQuery()

                SQLTrans.Commit()
                dbConnection.Close()

                Return True

            Catch ex As SqlServerCe.SqlCeException
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                If ex.NativeError = 25035 Then ' Il file è bloccato da un'altra applicazione
                    Throw New SMDRAppSvc.DBBusyException
                Else
                    LoggingHelpers.Logger.WriteLog("DEBUG: DBObj->DB_Update_Ver6() - SQLCE Exception " & ex.NativeError & ": " & ex.Message, LogLevels.LevelDebug)
                    Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 6")
                End If
            Catch ex As Exception
                If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                Throw New System.Exception("Errore durante l'aggiornamento del database alla ver. 6")
            End Try

        End Function

    End Class
End Module
End Namespace
