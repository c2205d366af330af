' Collects SQL text for the call database as named constants in a private class of DatabaseModule,
' one per statement. They cover table creation, upgrade alterations, and the queries and updates
' for calls, extensions, rooms, reminders and alerts. The parameter names inside each string must
' be matched exactly by whatever command adds values for them.
Namespace SmdrAppSupport
Partial Module DatabaseModule
    ''' <summary>
    ''' Private and nested in DatabaseModule, so only code inside that module can read these
    ''' constants.
    ''' </summary>
    Private Class SqlStatements
        ' SQL commands
        Public Const CreateCallsTableSql As String = "CREATE TABLE [Calls]([ID] [int] IDENTITY(1,1) PRIMARY KEY,[DateTime] [datetime] NULL,[Ext] [nvarchar](5) NULL, [CO] [nvarchar](2) NULL, [DialNumber] [nvarchar](25) NULL, [Duration] [int] NULL, [ACCCode] [nvarchar](10) NULL, [Type1] [int] NULL, [Type2] [int] NULL, [Cost] [numeric](7,2) NULL, [TR] [int])"
        ''' <summary>
        ''' Unlike the text in DBCreateTables, this Extensions definition declares no primary key.
        ''' </summary>
        Public Const CreateExtensionsTableSql As String = "CREATE TABLE [Extensions]([Ext] [nvarchar](5) NOT NULL,[isGroup] [bit] NOT NULL)"
        ''' <summary>
        ''' DBInfo is likewise declared here without the key on Ver that DBCreateTables gives it.
        ''' </summary>
        Public Const CreateDbInfoTableSql As String = "CREATE TABLE [DBInfo]([Ver] [nvarchar](10) NOT NULL)"
        ''' <summary>
        ''' Rooms here has no key on Ext but already includes CheckIn, as in the ver. 2 upgrade.
        ''' </summary>
        Public Const CreateRoomsTableSql As String = "CREATE TABLE [Rooms]([Ext] [nvarchar](5) NOT NULL,[Status] [int] NOT NULL,[CheckIn] [datetime] NULL)"
        Public Const CreateRoomsActLogTableSql As String = "CREATE TABLE [RoomsActLog]([ID] [int] IDENTITY(1,1) PRIMARY KEY,[Ext] [nvarchar](5) NOT NULL,[CheckIn] [datetime] NOT NULL,[CheckOut] [datetime] NULL,[Archived] [bit] NOT NULL)"
        Public Const CreateTimedRemindersTableSql As String = "CREATE TABLE [TimedReminders]([ID] [int] IDENTITY(1,1) PRIMARY KEY,[Ext] [nvarchar](5) NOT NULL,[DateStart] [datetime] NOT NULL,[DateEnd] [datetime] NULL,[Status] [int] NOT NULL,[Archived] [bit] NOT NULL)"
        Public Const CreateAlertsTableSql As String = "CREATE TABLE [Alerts]([ID] [int] IDENTITY(1,1) PRIMARY KEY,[DateTime] [datetime] NOT NULL,[Gravity] [int] NOT NULL,[Ext] [nvarchar](5) NULL,[Message] [nvarchar](50) NULL,[Type] [int] NULL,[RefID] [int] NULL,[Archived] [bit] NOT NULL)"
        ''' <summary>
        ''' Name is declared as the primary key inline, so a table created from this text already
        ''' has the key that AddHotelDataPrimaryKeySql adds.
        ''' </summary>
        Public Const CreateHotelDataTableSql As String = "CREATE TABLE [HotelData]([Name] [nvarchar](50) PRIMARY KEY, [Address] [nvarchar](100) NULL, [ZIPCode] [nvarchar](10) NULL, [City] [nvarchar](20) NULL, [State] [nvarchar](20) NULL, [Phone] [nvarchar](20) NULL, [Email] [nvarchar](50) NULL, [Logo] [image] NULL)"
        Public Const AddRoomsCheckInColumnSql As String = "ALTER TABLE [Rooms] ADD [CheckIn] [datetime] NULL"
        Public Const AddCallsPrimaryKeySql As String = "ALTER TABLE [Calls] ADD PRIMARY KEY (ID)"
        Public Const AddRoomsActLogPrimaryKeySql As String = "ALTER TABLE [RoomsActLog] ADD PRIMARY KEY (ID)"
        Public Const AddTimedRemindersPrimaryKeySql As String = "ALTER TABLE [TimedReminders] ADD PRIMARY KEY (ID)"
        Public Const AddAlertsPrimaryKeySql As String = "ALTER TABLE [Alerts] ADD PRIMARY KEY (ID)"
        Public Const DeleteEmptyHotelDataSql As String = "DELETE FROM [HotelData] WHERE Name = ''"
        Public Const AlterHotelDataNameNotNullSql As String = "ALTER TABLE [HotelData] ALTER COLUMN [Name] [nvarchar](50) NOT NULL"
        Public Const AddHotelDataPrimaryKeySql As String = "ALTER TABLE [HotelData] ADD PRIMARY KEY (Name)"
        Public Const DeleteAllHotelDataSql As String = "DELETE FROM [HotelData]"
        Public Const AlterRoomsExtNotNullSql As String = "ALTER TABLE [Rooms] ALTER COLUMN [Ext] [nvarchar](5) NOT NULL"
        Public Const AddRoomsPrimaryKeySql As String = "ALTER TABLE [Rooms] ADD PRIMARY KEY (Ext)"
        Public Const AlterExtensionsExtNotNullSql As String = "ALTER TABLE [Extensions] ALTER COLUMN [Ext] [nvarchar](5) NOT NULL"
        Public Const AddExtensionsPrimaryKeySql As String = "ALTER TABLE [Extensions] ADD PRIMARY KEY (Ext)"
        Public Const AlterDbInfoVerNotNullSql As String = "ALTER TABLE [DBInfo] ALTER COLUMN [Ver] [nvarchar](10) NOT NULL"
        Public Const AddDbInfoPrimaryKeySql As String = "ALTER TABLE [DBInfo] ADD PRIMARY KEY (Ver)"
        Public Const InsertDbInfoVersionSql As String = "INSERT INTO [DBInfo] ([Ver]) VALUES (@DBVer)"
        Public Const UpdateDbInfoVersionSql As String = "UPDATE [DBInfo] SET Ver = @DBVER"
        Public Const InsertCallSql As String = "INSERT INTO [Calls] ([DateTime],[Ext],[CO],[DialNumber],[Duration],[ACCCode],[Type1],[Type2],[Cost],[TR]) VALUES (@DateTime, @Ext, @CO, @DialNumber,@Duration,@ACCCode,@Type1,@Type2,@Cost,@Tr)"
        Public Const SelectCallByIdSql As String = "SELECT * FROM [Calls] WHERE ID = @ID"
        ''' <summary>
        ''' TOP 1 with ORDER BY ID DESC returns the newest call matching all three values, or no row
        ''' at all.
        ''' </summary>
        Public Const SelectLastCallIdSql As String = "SELECT TOP 1 ID FROM Calls WHERE DialNumber = @DialNumber AND CO = @CO And Type1 = @Type1 ORDER BY ID DESC"
        Public Const CountExtensionSql As String = "SELECT COUNT(*) AS Cnt FROM Extensions WHERE Ext = @Ext"
        Public Const CountRoomSql As String = "SELECT COUNT(*) AS Cnt FROM Rooms WHERE Ext = @Room"
        Public Const SelectRoomStatusSql As String = "SELECT Status FROM Rooms WHERE Ext = @Room"
        Public Const DeleteAllExtensionsSql As String = "DELETE FROM Extensions"
        ''' <summary>
        ''' Each distinct non-empty Ext appears once in ascending order, and NULL is excluded
        ''' because NULL &lt;&gt; '' is never true.
        ''' </summary>
        Public Const SelectCallExtensionsSql As String = "SELECT Ext FROM Calls GROUP BY Ext HAVING Ext <> '' ORDER BY Ext"
        Public Const SelectRoomExtensionsSql As String = "SELECT Ext FROM Rooms ORDER BY Ext"
        Public Const InsertExtensionSql As String = "INSERT INTO [Extensions] ([Ext],[isGroup]) VALUES (@Ext, @Group)"
        Public Const InsertRoomSql As String = "INSERT INTO [Rooms] ([Ext],[Status]) VALUES (@Room, @Status)"
        Public Const InsertRoomsActLogEntrySql As String = "INSERT INTO [RoomsActLog] ([Ext],[CheckIn],[CheckOut],[Archived]) VALUES (@Room, @CheckIn, NULL, 0)"
        Public Const SelectOpenCheckInSql As String = "SELECT TOP 1 ID From [RoomsActLog] WHERE Ext = @Room AND Archived = 0 AND CheckIn <= @Date AND CheckOut IS NULL ORDER BY CheckIn DESC, ID DESC"
        Public Const SetCheckOutSql As String = "UPDATE [RoomsActLog] SET Checkout = @Date WHERE ID = @ID"
        ''' <summary>
        ''' The first branch lists every check-in and the second every non-null check-out, both in
        ''' one Act column with CheckOut alongside, newest first. Example: one stay in at 9:00 and
        ''' out at 11:00 yields (11:00, 11:00) and then (9:00, 11:00). UNION without ALL also drops
        ''' exact duplicate rows.
        ''' </summary>
        Public Const SelectRoomHistorySql As String = "SELECT CheckIn AS Act, CheckOut FROM RoomsActLog WHERE (Ext = @Room) UNION SELECT Checkout AS Act, CheckOut FROM RoomsActLog AS RoomsActLog_1 WHERE (Checkout IS NOT NULL) AND (Ext = @Room) ORDER BY Act DESC"
        Public Const UpdateRoomStatusAndCheckInSql As String = "UPDATE [Rooms] SET Status = @NewStatus, CheckIn = @CheckIn WHERE Ext = @Room"
        Public Const UpdateRoomStatusSql As String = "UPDATE [Rooms] SET Status = @NewStatus WHERE Ext = @Room"
        Public Const InsertTimedReminderSql As String = "INSERT INTO [TimedReminders] ([Ext],[DateStart],[DateEnd],[Status],[Archived]) VALUES (@Room, @Date, NULL, 0, 0)"
        Public Const InsertAlertSql As String = "INSERT INTO [Alerts] ([Datetime],[Gravity],[Ext],[Message],[Type],[RefID],[Archived]) VALUES (@Date, @Gravity, @Ext, @Message, @Type, @RefID, 0)"
        ''' <summary>
        ''' Archived is not filtered, so an archived reminder still at Status 0 can be selected.
        ''' </summary>
        Public Const SelectOpenTimedReminderIdSql As String = "SELECT TOP 1 ID FROM [TimedReminders] WHERE Ext = @Room AND Status = 0 ORDER BY DateStart DESC, ID DESC"
        ''' <summary>
        ''' Also clears Archived on the reminder it closes.
        ''' </summary>
        Public Const UpdateTimedReminderStatusSql As String = "UPDATE [TimedReminders] SET Status = @NewStatus, DateEnd = @Date, Archived = 0 WHERE ID = @ID"
        Public Const ArchiveTimedReminderSql As String = "UPDATE [TimedReminders] SET Archived = 1 WHERE ID = @ID"
        Public Const ArchiveTimedRemindersByExtSql As String = "UPDATE [TimedReminders] SET Archived = 1 WHERE Ext = @Ext"
        Public Const ArchiveAlertSql As String = "UPDATE [Alerts] SET Archived = 1 WHERE ID = @ID"
        Public Const ArchiveAlertsByExtSql As String = "UPDATE [Alerts] SET Archived = 1 WHERE Ext = @Ext"
        Public Const ArchiveRoomsActLogEntrySql As String = "UPDATE [RoomsActLog] SET Archived = 1 WHERE ID = @ID"
        Public Const UnarchiveRoomsActLogEntrySql As String = "UPDATE [RoomsActLog] SET Archived = 0 WHERE ID = @ID"
        Public Const DeleteRoomsActLogEntrySql As String = "DELETE FROM [RoomsActLog] WHERE ID = @ID"
        ''' <summary>
        ''' The bit column is compared with the string 'True', selecting extensions flagged as
        ''' groups.
        ''' </summary>
        Public Const DeleteGroupExtensionCallsSql As String = "DELETE FROM [Calls] WHERE (Ext IN (SELECT Ext FROM Extensions WHERE (isGroup = 'True')))"
        Public Const DeleteCallsBeforeSql As String = "DELETE FROM [Calls] WHERE DateTime < @Date"
        ''' <summary>
        ''' Inclusive bound on CheckOut, or on CheckIn while CheckOut is NULL, limited to archived
        ''' entries.
        ''' </summary>
        Public Const DeleteArchivedRoomsActLogBeforeSql As String = "DELETE FROM [RoomsActLog] WHERE (CASE WHEN CheckOut IS NULL THEN CheckIn ELSE CheckOut END <= @Date) AND (Archived='True')"
        ''' <summary>
        ''' The two purge statements for reminders and alerts use strict bounds, unlike the
        ''' inclusive one for the log.
        ''' </summary>
        Public Const DeleteArchivedTimedRemindersBeforeSql As String = "DELETE FROM [TimedReminders] WHERE (DateStart < @Date) AND (Archived = 1)"
        Public Const DeleteArchivedAlertsBeforeSql As String = "DELETE FROM [Alerts] WHERE (Datetime < @Date) AND (Archived = 1)"
        Public Const DeleteRoomSql As String = "DELETE FROM [Rooms] WHERE Ext = @Room"
        Public Const DeleteAllRoomsSql As String = "DELETE FROM [Rooms]"
        Public Const SelectDbVersionSql As String = "SELECT Ver FROM DBInfo"
        ''' <summary>
        ''' Returns the last identity generated on the current connection, so it has to run right
        ''' after the insert on that same connection.
        ''' </summary>
        Public Const SelectLastInsertIdSql As String = "SELECT @@IDENTITY AS [LAST_ID]"
    End Class
End Module
End Namespace
