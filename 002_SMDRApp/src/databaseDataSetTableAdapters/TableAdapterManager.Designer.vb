Option Strict Off
Option Explicit On

Namespace databaseDataSetTableAdapters
    
    '''<summary>
    '''TableAdapterManager is used to coordinate TableAdapters in the dataset to enable Hierarchical Update scenarios
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapterManager")>  _
    Partial Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component
        
        Private _updateOrder As UpdateOrderOption
        
        Private _alertsTableAdapter As AlertsTableAdapter
        
        Private _callsTableAdapter As CallsTableAdapter
        
        Private _extensionsTableAdapter As ExtensionsTableAdapter
        
        Private _hotelDataTableAdapter As HotelDataTableAdapter
        
        Private _roomsActLogTableAdapter As RoomsActLogTableAdapter
        
        Private _roomsTableAdapter As RoomsTableAdapter
        
        Private _timedRemindersTableAdapter As TimedRemindersTableAdapter
        
        Private _backupDataSetBeforeUpdate As Boolean
        
        Public Property UpdateOrder() As UpdateOrderOption
            Get
                Return Me._updateOrder
            End Get
            Set
                Me._updateOrder = value
            End Set
        End Property
        
        Public Property AlertsTableAdapter() As AlertsTableAdapter
            Get
                Return Me._alertsTableAdapter
            End Get
            Set
                Me._alertsTableAdapter = value
            End Set
        End Property
        
        Public Property CallsTableAdapter() As CallsTableAdapter
            Get
                Return Me._callsTableAdapter
            End Get
            Set
                Me._callsTableAdapter = value
            End Set
        End Property
        
        Public Property ExtensionsTableAdapter() As ExtensionsTableAdapter
            Get
                Return Me._extensionsTableAdapter
            End Get
            Set
                Me._extensionsTableAdapter = value
            End Set
        End Property
        
        Public Property HotelDataTableAdapter() As HotelDataTableAdapter
            Get
                Return Me._hotelDataTableAdapter
            End Get
            Set
                Me._hotelDataTableAdapter = value
            End Set
        End Property
        
        Public Property RoomsActLogTableAdapter() As RoomsActLogTableAdapter
            Get
                Return Me._roomsActLogTableAdapter
            End Get
            Set
                Me._roomsActLogTableAdapter = value
            End Set
        End Property
        
        Public Property RoomsTableAdapter() As RoomsTableAdapter
            Get
                Return Me._roomsTableAdapter
            End Get
            Set
                Me._roomsTableAdapter = value
            End Set
        End Property
        
        Public Property TimedRemindersTableAdapter() As TimedRemindersTableAdapter
            Get
                Return Me._timedRemindersTableAdapter
            End Get
            Set
                Me._timedRemindersTableAdapter = value
            End Set
        End Property
        
        Public Property BackupDataSetBeforeUpdate() As Boolean
            Get
                Return Me._backupDataSetBeforeUpdate
            End Get
            Set
                Me._backupDataSetBeforeUpdate = value
            End Set
        End Property
        
        '''<summary>
        '''Update Order Option
        '''</summary>
        Public Enum UpdateOrderOption
            
            InsertUpdateDelete = 0
            
            UpdateInsertDelete = 1
        End Enum
    End Class
End Namespace
