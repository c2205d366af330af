Option Strict Off
Option Explicit On

'''<summary>
'''DataSet tipizzato dei dati a runtime del modulo hotel: camere e sveglie, check-out, avvisi,
'''dati societari e le tabelle dei report di check-out. Non ha table adapter: lo riempie il codice.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlRootAttribute("runtimeDataSet")>  _
Partial Public Class runtimeDataSet
    Inherits Global.System.Data.DataSet
    
    Private tableRooms As RoomsDataTable
    
    Private tableAlerts As AlertsDataTable
    
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Rooms() As RoomsDataTable
        Get
            Return Me.tableRooms
        End Get
    End Property
    
    <Global.System.ComponentModel.Browsable(false)>  _
    Public ReadOnly Property Alerts() As AlertsDataTable
        Get
            Return Me.tableAlerts
        End Get
    End Property
    
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As runtimeDataSet = CType(MyBase.Clone,runtimeDataSet)
        cln.InitVars
        Return cln
    End Function
    
    Friend Sub InitVars()
        Me.tableRooms = CType(MyBase.Tables("Rooms"),RoomsDataTable)
        Me.tableAlerts = CType(MyBase.Tables("Alerts"),AlertsDataTable)
        If (Not (Me.tableAlerts) Is Nothing) Then
            Me.tableAlerts.InitVars
        End If
    End Sub
    
    Private Sub InitClass()
        Me.DataSetName = "runtimeDataSet"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/runtimeDataSet.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableRooms = New RoomsDataTable()
        MyBase.Tables.Add(Me.tableRooms)
        Me.tableAlerts = New AlertsDataTable()
        MyBase.Tables.Add(Me.tableAlerts)
        ' Check-out chiusi (SELECT ID, Ext as Room, CheckIn, CheckOut FROM RoomsActLog)
        MyBase.Tables.Add(NewTable("CheckOuts", "ID", GetType(Integer), "Room", GetType(String), "CheckIn", GetType(Date), "CheckOut", GetType(Date)))
        ' Intestazione dei report: una sola riga presa da HotelData
        MyBase.Tables.Add(NewTable("datiSocietari", "ragioneSociale", GetType(String), "indirizzo", GetType(String), "cap", GetType(String), "localita", GetType(String), _
            "provincia", GetType(String), "telefono", GetType(String), "mail", GetType(String), "logo", GetType(Byte())))
        ' Report di check-out (A.CFC)
        MyBase.Tables.Add(NewTable("reportCheckOut", "camera", GetType(String), "checkIn", GetType(Date), "checkOut", GetType(Date)))
        MyBase.Tables.Add(NewTable("reportChiamate", "dataOra", GetType(Date), "direzione", GetType(String), "tipoChiamata", GetType(String), _
            "numeroTelefonico", GetType(String), "durata", GetType(String), "costo", GetType(Decimal)))
        MyBase.Tables.Add(NewTable("reportSveglie", "inizio", GetType(Date), "fine", GetType(Date), "esito", GetType(String)))
    End Sub
    
    '''<summary>
    '''Tabella senza righe tipizzate: coppie nome colonna, tipo.
    '''</summary>
    Private Shared Function NewTable(ByVal name As String, ByVal ParamArray columns() As Object) As Global.System.Data.DataTable
        Dim table As Global.System.Data.DataTable = New Global.System.Data.DataTable(name)
        For i As Integer = 0 To columns.Length - 1 Step 2
            table.Columns.Add(CType(columns(i),String), CType(columns(i + 1),Global.System.Type))
        Next
        Return table
    End Function
    
    '''<summary>
    '''Camere con il loro stato e l'ultima sveglia non archiviata.
    '''</summary>
    <Global.System.Serializable()>  _
    Public Class RoomsDataTable
        Inherits Global.System.Data.DataTable
        
        Public Sub New()
            MyBase.New("Rooms")
            Me.Columns.Add("Camera", GetType(String))
            Me.Columns.Add("Stato", GetType(Short))
            Me.Columns.Add("CheckIn", GetType(Date))
            Me.Columns.Add("Stato Sveglia", GetType(Short))
            Me.Columns.Add("Ora", GetType(Date))
            Me.Columns.Add("ID Sveglia", GetType(Integer))
            Me.Columns.Add("ImgRecord", GetType(Boolean))
        End Sub
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New RoomsDataTable()
        End Function
    End Class
    
    '''<summary>
    '''Avvisi non archiviati.
    '''</summary>
    <Global.System.Serializable()>  _
    Public Class AlertsDataTable
        Inherits Global.System.Data.TypedTableBase(Of AlertsRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnExt As Global.System.Data.DataColumn
        
        Private columnMessage As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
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
            Me.columnExt = MyBase.Columns("Ext")
            Me.columnMessage = MyBase.Columns("Message")
            Me.columnType = MyBase.Columns("Type")
        End Sub
        
        Private Sub InitClass()
            Me.columnID = MyBase.Columns.Add("ID", GetType(Integer))
            MyBase.Columns.Add("DateTime", GetType(Date))
            MyBase.Columns.Add("Gravity", GetType(Short))
            Me.columnExt = MyBase.Columns.Add("Ext", GetType(String))
            Me.columnMessage = MyBase.Columns.Add("Message", GetType(String))
            Me.columnType = MyBase.Columns.Add("Type", GetType(Short))
            MyBase.Columns.Add("RefID", GetType(Integer))
        End Sub
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AlertsRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AlertsRow)
        End Function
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
        
        Public Property Type() As Short
            Get
                Try 
                    Return CType(Me(Me.tableAlerts.TypeColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Il valore della colonna 'Type' nella tabella 'Alerts' è DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAlerts.TypeColumn) = value
            End Set
        End Property
    End Class
End Class
