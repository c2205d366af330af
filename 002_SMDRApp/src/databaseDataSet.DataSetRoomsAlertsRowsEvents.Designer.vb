Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlRootAttribute("databaseDataSet")>  _
Partial Public Class databaseDataSet
    Inherits Global.System.Data.DataSet
    
    Private tableCalls As CallsDataTable
    
    Private tableExtensions As ExtensionsDataTable
    
    Private tableRooms As RoomsDataTable
    
    Private tableRoomsActLog As RoomsActLogDataTable
    
    Private tableTimedReminders As TimedRemindersDataTable
    
    Private tableAlerts As AlertsDataTable
    
    Private tableHotelData As HotelDataDataTable
    
    Private tableTipoChiamate As TipoChiamateDataTable
    
    Private tableTipoChiamate2 As TipoChiamate2DataTable
    
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Calls() As CallsDataTable
        Get
            Return Me.tableCalls
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Extensions() As ExtensionsDataTable
        Get
            Return Me.tableExtensions
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Rooms() As RoomsDataTable
        Get
            Return Me.tableRooms
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property RoomsActLog() As RoomsActLogDataTable
        Get
            Return Me.tableRoomsActLog
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property TimedReminders() As TimedRemindersDataTable
        Get
            Return Me.tableTimedReminders
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Alerts() As AlertsDataTable
        Get
            Return Me.tableAlerts
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property HotelData() As HotelDataDataTable
        Get
            Return Me.tableHotelData
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property TipoChiamate() As TipoChiamateDataTable
        Get
            Return Me.tableTipoChiamate
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property TipoChiamate2() As TipoChiamate2DataTable
        Get
            Return Me.tableTipoChiamate2
        End Get
    End Property
    
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As databaseDataSet = CType(MyBase.Clone,databaseDataSet)
        cln.InitVars
        Return cln
    End Function
    
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    Friend Sub InitVars()
        Me.tableCalls = CType(MyBase.Tables("Calls"),CallsDataTable)
        If (Not (Me.tableCalls) Is Nothing) Then
            Me.tableCalls.InitVars
        End If
        Me.tableExtensions = CType(MyBase.Tables("Extensions"),ExtensionsDataTable)
        If (Not (Me.tableExtensions) Is Nothing) Then
            Me.tableExtensions.InitVars
        End If
        Me.tableRooms = CType(MyBase.Tables("Rooms"),RoomsDataTable)
        If (Not (Me.tableRooms) Is Nothing) Then
            Me.tableRooms.InitVars
        End If
        Me.tableRoomsActLog = CType(MyBase.Tables("RoomsActLog"),RoomsActLogDataTable)
        If (Not (Me.tableRoomsActLog) Is Nothing) Then
            Me.tableRoomsActLog.InitVars
        End If
        Me.tableTimedReminders = CType(MyBase.Tables("TimedReminders"),TimedRemindersDataTable)
        If (Not (Me.tableTimedReminders) Is Nothing) Then
            Me.tableTimedReminders.InitVars
        End If
        Me.tableAlerts = CType(MyBase.Tables("Alerts"),AlertsDataTable)
        If (Not (Me.tableAlerts) Is Nothing) Then
            Me.tableAlerts.InitVars
        End If
        Me.tableHotelData = CType(MyBase.Tables("HotelData"),HotelDataDataTable)
        If (Not (Me.tableHotelData) Is Nothing) Then
            Me.tableHotelData.InitVars
        End If
        Me.tableTipoChiamate = CType(MyBase.Tables("TipoChiamate"),TipoChiamateDataTable)
        If (Not (Me.tableTipoChiamate) Is Nothing) Then
            Me.tableTipoChiamate.InitVars
        End If
        Me.tableTipoChiamate2 = CType(MyBase.Tables("TipoChiamate2"),TipoChiamate2DataTable)
        If (Not (Me.tableTipoChiamate2) Is Nothing) Then
            Me.tableTipoChiamate2.InitVars
        End If
    End Sub
    
    Private Sub InitClass()
        Me.DataSetName = "databaseDataSet"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/databaseDataSet.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableCalls = New CallsDataTable()
        MyBase.Tables.Add(Me.tableCalls)
        Me.tableExtensions = New ExtensionsDataTable()
        MyBase.Tables.Add(Me.tableExtensions)
        Me.tableRooms = New RoomsDataTable()
        MyBase.Tables.Add(Me.tableRooms)
        Me.tableRoomsActLog = New RoomsActLogDataTable()
        MyBase.Tables.Add(Me.tableRoomsActLog)
        Me.tableTimedReminders = New TimedRemindersDataTable()
        MyBase.Tables.Add(Me.tableTimedReminders)
        Me.tableAlerts = New AlertsDataTable()
        MyBase.Tables.Add(Me.tableAlerts)
        Me.tableHotelData = New HotelDataDataTable()
        MyBase.Tables.Add(Me.tableHotelData)
        Me.tableTipoChiamate = New TipoChiamateDataTable()
        MyBase.Tables.Add(Me.tableTipoChiamate)
        Me.tableTipoChiamate2 = New TipoChiamate2DataTable()
        MyBase.Tables.Add(Me.tableTipoChiamate2)
    End Sub
    
    Public Delegate Sub CallsRowChangeEventHandler(ByVal sender As Object, ByVal e As CallsRowChangeEvent)
    
    Public Delegate Sub ExtensionsRowChangeEventHandler(ByVal sender As Object, ByVal e As ExtensionsRowChangeEvent)
    
    Public Delegate Sub RoomsActLogRowChangeEventHandler(ByVal sender As Object, ByVal e As RoomsActLogRowChangeEvent)
    
    Public Delegate Sub TimedRemindersRowChangeEventHandler(ByVal sender As Object, ByVal e As TimedRemindersRowChangeEvent)
    
    Public Delegate Sub HotelDataRowChangeEventHandler(ByVal sender As Object, ByVal e As HotelDataRowChangeEvent)
    
    Public Delegate Sub TipoChiamateRowChangeEventHandler(ByVal sender As Object, ByVal e As TipoChiamateRowChangeEvent)
    
    Public Delegate Sub TipoChiamate2RowChangeEventHandler(ByVal sender As Object, ByVal e As TipoChiamate2RowChangeEvent)
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class CallsDataTable
        
        Public Sub New()
            MyBase.New
            Me.TableName = "Calls"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        Public ReadOnly Property DateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateTime
            End Get
        End Property
        
        Public ReadOnly Property ExtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExt
            End Get
        End Property
        
        Public ReadOnly Property COColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCO
            End Get
        End Property
        
        Public ReadOnly Property DialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDialNumber
            End Get
        End Property
        
        Public ReadOnly Property DurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDuration
            End Get
        End Property
        
        Public ReadOnly Property Type1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnType1
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Public Class RoomsDataTable
        Inherits Global.System.Data.TypedTableBase(Of RoomsRow)
        
        Private columnExt As Global.System.Data.DataColumn
        
        Private columnStatus As Global.System.Data.DataColumn
        
        Private columnCheckIn As Global.System.Data.DataColumn
        
        Public Sub New()
            MyBase.New
            Me.TableName = "Rooms"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        Public ReadOnly Property ExtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExt
            End Get
        End Property
        
        Public ReadOnly Property StatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatus
            End Get
        End Property
        
        Public ReadOnly Property CheckInColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCheckIn
            End Get
        End Property
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As RoomsRow
            Get
                Return CType(Me.Rows(index),RoomsRow)
            End Get
        End Property
        
        Public Overloads Sub AddRoomsRow(ByVal row As RoomsRow)
            Me.Rows.Add(row)
        End Sub
        
        Public Overloads Function AddRoomsRow(ByVal Ext As String, ByVal Status As Integer, ByVal CheckIn As Date) As RoomsRow
            Dim rowRoomsRow As RoomsRow = CType(Me.NewRow,RoomsRow)
            Dim columnValuesArray() As Object = New Object() {Ext, Status, CheckIn}
            rowRoomsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowRoomsRow)
            Return rowRoomsRow
        End Function
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As RoomsDataTable = CType(MyBase.Clone,RoomsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New RoomsDataTable()
        End Function
        
        Friend Sub InitVars()
            Me.columnExt = MyBase.Columns("Ext")
            Me.columnStatus = MyBase.Columns("Status")
            Me.columnCheckIn = MyBase.Columns("CheckIn")
        End Sub
        
        Private Sub InitClass()
            Me.columnExt = New Global.System.Data.DataColumn("Ext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExt)
            Me.columnStatus = New Global.System.Data.DataColumn("Status", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatus)
            Me.columnCheckIn = New Global.System.Data.DataColumn("CheckIn", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCheckIn)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnExt}, true))
            Me.columnExt.AllowDBNull = false
            Me.columnExt.Unique = true
            Me.columnExt.MaxLength = 5
            Me.columnStatus.AllowDBNull = false
        End Sub
        
        Public Function NewRoomsRow() As RoomsRow
            Return CType(Me.NewRow,RoomsRow)
        End Function
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New RoomsRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(RoomsRow)
        End Function
    End Class
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class RoomsActLogDataTable
        
        Public Sub New()
            MyBase.New
            Me.TableName = "RoomsActLog"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        Public ReadOnly Property ExtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExt
            End Get
        End Property
        
        Public ReadOnly Property CheckInColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCheckIn
            End Get
        End Property
        
        Public ReadOnly Property CheckOutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCheckOut
            End Get
        End Property
        
        Public ReadOnly Property ArchivedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArchived
            End Get
        End Property
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As RoomsActLogRow
            Get
                Return CType(Me.Rows(index),RoomsActLogRow)
            End Get
        End Property
        
        Public Event RoomsActLogRowChanging As RoomsActLogRowChangeEventHandler
        
        Public Event RoomsActLogRowChanged As RoomsActLogRowChangeEventHandler
        
        Public Event RoomsActLogRowDeleting As RoomsActLogRowChangeEventHandler
        
        Public Event RoomsActLogRowDeleted As RoomsActLogRowChangeEventHandler
        
        Public Overloads Sub AddRoomsActLogRow(ByVal row As RoomsActLogRow)
            Me.Rows.Add(row)
        End Sub
        
        Public Overloads Function AddRoomsActLogRow(ByVal Ext As String, ByVal CheckIn As Date, ByVal CheckOut As Date, ByVal Archived As Boolean) As RoomsActLogRow
            Dim rowRoomsActLogRow As RoomsActLogRow = CType(Me.NewRow,RoomsActLogRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Ext, CheckIn, CheckOut, Archived}
            rowRoomsActLogRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowRoomsActLogRow)
            Return rowRoomsActLogRow
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Public Class AlertsDataTable
        Inherits Global.System.Data.TypedTableBase(Of AlertsRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnDateTime As Global.System.Data.DataColumn
        
        Private columnGravity As Global.System.Data.DataColumn
        
        Private columnExt As Global.System.Data.DataColumn
        
        Private columnMessage As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
        Private columnRefID As Global.System.Data.DataColumn
        
        Private columnArchived As Global.System.Data.DataColumn
        
        Public Sub New()
            MyBase.New
            Me.TableName = "Alerts"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        Public ReadOnly Property DateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateTime
            End Get
        End Property
        
        Public ReadOnly Property GravityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGravity
            End Get
        End Property
        
        Public ReadOnly Property ExtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExt
            End Get
        End Property
        
        Public ReadOnly Property MessageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMessage
            End Get
        End Property
        
        Public ReadOnly Property TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnType
            End Get
        End Property
        
        Public ReadOnly Property RefIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRefID
            End Get
        End Property
        
        Public ReadOnly Property ArchivedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArchived
            End Get
        End Property
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As AlertsRow
            Get
                Return CType(Me.Rows(index),AlertsRow)
            End Get
        End Property
        
        Public Overloads Sub AddAlertsRow(ByVal row As AlertsRow)
            Me.Rows.Add(row)
        End Sub
        
        Public Overloads Function AddAlertsRow(ByVal DateTime As Date, ByVal Gravity As Integer, ByVal Ext As String, ByVal Message As String, ByVal Type As Integer, ByVal RefID As Integer, ByVal Archived As Boolean) As AlertsRow
            Dim rowAlertsRow As AlertsRow = CType(Me.NewRow,AlertsRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, DateTime, Gravity, Ext, Message, Type, RefID, Archived}
            rowAlertsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAlertsRow)
            Return rowAlertsRow
        End Function
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AlertsDataTable = CType(MyBase.Clone,AlertsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AlertsDataTable()
        End Function
        
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDateTime = MyBase.Columns("DateTime")
            Me.columnGravity = MyBase.Columns("Gravity")
            Me.columnExt = MyBase.Columns("Ext")
            Me.columnMessage = MyBase.Columns("Message")
            Me.columnType = MyBase.Columns("Type")
            Me.columnRefID = MyBase.Columns("RefID")
            Me.columnArchived = MyBase.Columns("Archived")
        End Sub
        
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDateTime = New Global.System.Data.DataColumn("DateTime", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateTime)
            Me.columnGravity = New Global.System.Data.DataColumn("Gravity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGravity)
            Me.columnExt = New Global.System.Data.DataColumn("Ext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExt)
            Me.columnMessage = New Global.System.Data.DataColumn("Message", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMessage)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnRefID = New Global.System.Data.DataColumn("RefID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRefID)
            Me.columnArchived = New Global.System.Data.DataColumn("Archived", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArchived)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AutoIncrementSeed = -1
            Me.columnID.AutoIncrementStep = -1
            Me.columnID.AllowDBNull = false
            Me.columnID.ReadOnly = true
            Me.columnID.Unique = true
            Me.columnDateTime.AllowDBNull = false
            Me.columnGravity.AllowDBNull = false
            Me.columnExt.MaxLength = 5
            Me.columnMessage.MaxLength = 50
            Me.columnArchived.AllowDBNull = false
        End Sub
        
        Public Function NewAlertsRow() As AlertsRow
            Return CType(Me.NewRow,AlertsRow)
        End Function
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AlertsRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AlertsRow)
        End Function
    End Class
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class HotelDataDataTable
        
        Public Sub New()
            MyBase.New
            Me.TableName = "HotelData"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        Public ReadOnly Property AddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress
            End Get
        End Property
        
        Public ReadOnly Property ZIPCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZIPCode
            End Get
        End Property
        
        Public ReadOnly Property CityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCity
            End Get
        End Property
        
        Public ReadOnly Property StateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnState
            End Get
        End Property
        
        Public ReadOnly Property PhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhone
            End Get
        End Property
        
        Public ReadOnly Property EmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmail
            End Get
        End Property
        
        Public ReadOnly Property LogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLogo
            End Get
        End Property
        
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As HotelDataRow
            Get
                Return CType(Me.Rows(index),HotelDataRow)
            End Get
        End Property
        
        Public Event HotelDataRowChanging As HotelDataRowChangeEventHandler
        
        Public Event HotelDataRowChanged As HotelDataRowChangeEventHandler
        
        Public Event HotelDataRowDeleting As HotelDataRowChangeEventHandler
        
        Public Event HotelDataRowDeleted As HotelDataRowChangeEventHandler
        
        Public Overloads Sub AddHotelDataRow(ByVal row As HotelDataRow)
            Me.Rows.Add(row)
        End Sub
        
        Public Overloads Function AddHotelDataRow(ByVal Name As String, ByVal Address As String, ByVal ZIPCode As String, ByVal City As String, ByVal State As String, ByVal Phone As String, ByVal Email As String, ByVal Logo() As Byte) As HotelDataRow
            Dim rowHotelDataRow As HotelDataRow = CType(Me.NewRow,HotelDataRow)
            Dim columnValuesArray() As Object = New Object() {Name, Address, ZIPCode, City, State, Phone, Email, Logo}
            rowHotelDataRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowHotelDataRow)
            Return rowHotelDataRow
        End Function
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As HotelDataDataTable = CType(MyBase.Clone,HotelDataDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New HotelDataDataTable()
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class RoomsRow
        Inherits Global.System.Data.DataRow
        
        Private tableRooms As RoomsDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableRooms = CType(Me.Table,RoomsDataTable)
        End Sub
        
        Public Property Ext() As String
            Get
                Return CType(Me(Me.tableRooms.ExtColumn),String)
            End Get
            Set
                Me(Me.tableRooms.ExtColumn) = value
            End Set
        End Property
        
        Public Property Status() As Integer
            Get
                Return CType(Me(Me.tableRooms.StatusColumn),Integer)
            End Get
            Set
                Me(Me.tableRooms.StatusColumn) = value
            End Set
        End Property
        
        Public Property CheckIn() As Date
            Get
                Try 
                    Return CType(Me(Me.tableRooms.CheckInColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'CheckIn' nella tabella 'Rooms' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRooms.CheckInColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class RoomsActLogRow
        Inherits Global.System.Data.DataRow
        
        Private tableRoomsActLog As RoomsActLogDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableRoomsActLog = CType(Me.Table,RoomsActLogDataTable)
        End Sub
        
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableRoomsActLog.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableRoomsActLog.IDColumn) = value
            End Set
        End Property
        
        Public Property Ext() As String
            Get
                Return CType(Me(Me.tableRoomsActLog.ExtColumn),String)
            End Get
            Set
                Me(Me.tableRoomsActLog.ExtColumn) = value
            End Set
        End Property
        
        Public Property CheckIn() As Date
            Get
                Return CType(Me(Me.tableRoomsActLog.CheckInColumn),Date)
            End Get
            Set
                Me(Me.tableRoomsActLog.CheckInColumn) = value
            End Set
        End Property
        
        Public Property CheckOut() As Date
            Get
                Try 
                    Return CType(Me(Me.tableRoomsActLog.CheckOutColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'CheckOut' nella tabella 'RoomsActLog' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRoomsActLog.CheckOutColumn) = value
            End Set
        End Property
        
        Public Property Archived() As Boolean
            Get
                Return CType(Me(Me.tableRoomsActLog.ArchivedColumn),Boolean)
            End Get
            Set
                Me(Me.tableRoomsActLog.ArchivedColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class TimedRemindersRow
        Inherits Global.System.Data.DataRow
        
        Private tableTimedReminders As TimedRemindersDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTimedReminders = CType(Me.Table,TimedRemindersDataTable)
        End Sub
        
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableTimedReminders.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableTimedReminders.IDColumn) = value
            End Set
        End Property
        
        Public Property Ext() As String
            Get
                Return CType(Me(Me.tableTimedReminders.ExtColumn),String)
            End Get
            Set
                Me(Me.tableTimedReminders.ExtColumn) = value
            End Set
        End Property
        
        Public Property DateStart() As Date
            Get
                Return CType(Me(Me.tableTimedReminders.DateStartColumn),Date)
            End Get
            Set
                Me(Me.tableTimedReminders.DateStartColumn) = value
            End Set
        End Property
        
        Public Property DateEnd() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTimedReminders.DateEndColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'DateEnd' nella tabella 'TimedReminders' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimedReminders.DateEndColumn) = value
            End Set
        End Property
        
        Public Property Status() As Integer
            Get
                Return CType(Me(Me.tableTimedReminders.StatusColumn),Integer)
            End Get
            Set
                Me(Me.tableTimedReminders.StatusColumn) = value
            End Set
        End Property
        
        Public Property Archived() As Boolean
            Get
                Return CType(Me(Me.tableTimedReminders.ArchivedColumn),Boolean)
            End Get
            Set
                Me(Me.tableTimedReminders.ArchivedColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class AlertsRow
        Inherits Global.System.Data.DataRow
        
        Private tableAlerts As AlertsDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAlerts = CType(Me.Table,AlertsDataTable)
        End Sub
        
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableAlerts.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableAlerts.IDColumn) = value
            End Set
        End Property
        
        Public Property DateTime() As Date
            Get
                Return CType(Me(Me.tableAlerts.DateTimeColumn),Date)
            End Get
            Set
                Me(Me.tableAlerts.DateTimeColumn) = value
            End Set
        End Property
        
        Public Property Gravity() As Integer
            Get
                Return CType(Me(Me.tableAlerts.GravityColumn),Integer)
            End Get
            Set
                Me(Me.tableAlerts.GravityColumn) = value
            End Set
        End Property
        
        Public Property Ext() As String
            Get
                Try 
                    Return CType(Me(Me.tableAlerts.ExtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Ext' nella tabella 'Alerts' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAlerts.ExtColumn) = value
            End Set
        End Property
        
        Public Property Message() As String
            Get
                Try 
                    Return CType(Me(Me.tableAlerts.MessageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Message' nella tabella 'Alerts' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAlerts.MessageColumn) = value
            End Set
        End Property
        
        Public Property Type() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableAlerts.TypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Type' nella tabella 'Alerts' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAlerts.TypeColumn) = value
            End Set
        End Property
        
        Public Property RefID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableAlerts.RefIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'RefID' nella tabella 'Alerts' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAlerts.RefIDColumn) = value
            End Set
        End Property
        
        Public Property Archived() As Boolean
            Get
                Return CType(Me(Me.tableAlerts.ArchivedColumn),Boolean)
            End Get
            Set
                Me(Me.tableAlerts.ArchivedColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class HotelDataRow
        Inherits Global.System.Data.DataRow
        
        Private tableHotelData As HotelDataDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableHotelData = CType(Me.Table,HotelDataDataTable)
        End Sub
        
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableHotelData.NameColumn),String)
            End Get
            Set
                Me(Me.tableHotelData.NameColumn) = value
            End Set
        End Property
        
        Public Property Address() As String
            Get
                Try 
                    Return CType(Me(Me.tableHotelData.AddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Address' nella tabella 'HotelData' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHotelData.AddressColumn) = value
            End Set
        End Property
        
        Public Property ZIPCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableHotelData.ZIPCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'ZIPCode' nella tabella 'HotelData' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHotelData.ZIPCodeColumn) = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Try 
                    Return CType(Me(Me.tableHotelData.CityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'City' nella tabella 'HotelData' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHotelData.CityColumn) = value
            End Set
        End Property
        
        Public Property State() As String
            Get
                Try 
                    Return CType(Me(Me.tableHotelData.StateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'State' nella tabella 'HotelData' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHotelData.StateColumn) = value
            End Set
        End Property
        
        Public Property Phone() As String
            Get
                Try 
                    Return CType(Me(Me.tableHotelData.PhoneColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Phone' nella tabella 'HotelData' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHotelData.PhoneColumn) = value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Try 
                    Return CType(Me(Me.tableHotelData.EmailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Email' nella tabella 'HotelData' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHotelData.EmailColumn) = value
            End Set
        End Property
        
        Public Property Logo() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableHotelData.LogoColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Logo' nella tabella 'HotelData' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHotelData.LogoColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class TipoChiamateRow
        Inherits Global.System.Data.DataRow
        
        Private tableTipoChiamate As TipoChiamateDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTipoChiamate = CType(Me.Table,TipoChiamateDataTable)
        End Sub
        
        Public Property tipo() As String
            Get
                Try 
                    Return CType(Me(Me.tableTipoChiamate.tipoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'tipo' nella tabella 'TipoChiamate' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTipoChiamate.tipoColumn) = value
            End Set
        End Property
        
        Public Property quantita() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTipoChiamate.quantitaColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'quantita' nella tabella 'TipoChiamate' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTipoChiamate.quantitaColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class TipoChiamate2Row
        Inherits Global.System.Data.DataRow
        
        Private tableTipoChiamate2 As TipoChiamate2DataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTipoChiamate2 = CType(Me.Table,TipoChiamate2DataTable)
        End Sub
        
        Public Property tipo() As String
            Get
                Try 
                    Return CType(Me(Me.tableTipoChiamate2.tipoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'tipo' nella tabella 'TipoChiamate2' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTipoChiamate2.tipoColumn) = value
            End Set
        End Property
        
        Public Property quantita() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTipoChiamate2.quantitaColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'quantita' nella tabella 'TipoChiamate2' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTipoChiamate2.quantitaColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ExtensionsRow
        
        Public Property Ext() As String
            Get
                Return CType(Me(Me.tableExtensions.ExtColumn),String)
            End Get
            Set
                Me(Me.tableExtensions.ExtColumn) = value
            End Set
        End Property
        
        Public Property isGroup() As Boolean
            Get
                Return CType(Me(Me.tableExtensions.isGroupColumn),Boolean)
            End Get
            Set
                Me(Me.tableExtensions.isGroupColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class CallsRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As CallsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As CallsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As CallsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class ExtensionsRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As ExtensionsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As ExtensionsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As ExtensionsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class RoomsActLogRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As RoomsActLogRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As RoomsActLogRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As RoomsActLogRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class TimedRemindersRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TimedRemindersRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As TimedRemindersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As TimedRemindersRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class HotelDataRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As HotelDataRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As HotelDataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As HotelDataRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class TipoChiamateRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TipoChiamateRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As TipoChiamateRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As TipoChiamateRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class TipoChiamate2RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TipoChiamate2Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As TipoChiamate2Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As TipoChiamate2Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
