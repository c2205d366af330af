' Sostituto di WMI (System.Management), non implementato sotto Mono.
' Risponde solo alla classe Win32_BaseBoard con la proprietà SerialNumber: il numero di serie della
' scheda madre di questa macchina (/sys/class/dmi/id/board_serial, altrimenti /etc/machine-id).
Imports System.IO

Namespace System.Management

Public Class ManagementClass
    Private ReadOnly _path As String

    Public Sub New(path As String)
        _path = path
    End Sub

    Public Function GetInstances() As ManagementObjectCollection
        ' Any class but Win32_BaseBoard throws NotSupportedException here, unlike WMI; the one
        ' instance returned has only SerialNumber, read from files rather than WMI.
        If Not String.Equals(_path, "Win32_BaseBoard", StringComparison.OrdinalIgnoreCase) Then
            Throw New NotSupportedException("Classe WMI non supportata: " & _path)
        End If
        Dim board As New ManagementObject()
        board.Properties.Add(New PropertyData("SerialNumber", BoardSerial()))
        Return New ManagementObjectCollection(New List(Of ManagementObject) From {board})
    End Function

    Private Shared Function BoardSerial() As String
        For Each f As String In {"/sys/class/dmi/id/board_serial", "/etc/machine-id"}
            Try
                Dim s As String = File.ReadAllText(f).Trim()
                If s <> "" Then Return s
            Catch ex As Exception
            End Try
        Next
        Return ""
    End Function
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable(Of ManagementObject)
    Private ReadOnly _items As List(Of ManagementObject)

    Friend Sub New(items As List(Of ManagementObject))
        _items = items
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
        Return _items.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _items.GetEnumerator()
    End Function
End Class

Public Class ManagementObject
    Public ReadOnly Property Properties As New PropertyDataCollection()
End Class

Public Class PropertyDataCollection
    Inherits Collections.ObjectModel.KeyedCollection(Of String, PropertyData)

    Friend Sub New()
        MyBase.New(StringComparer.OrdinalIgnoreCase)
    End Sub

    Protected Overrides Function GetKeyForItem(item As PropertyData) As String
        Return item.Name
    End Function
End Class

Public Class PropertyData
    ''' <summary>
    ''' Friend here, unlike Name in System.Management.PropertyData, which is public.
    ''' </summary>
    Friend ReadOnly Property Name As String
    Public ReadOnly Property Value As Object

    Friend Sub New(name As String, value As Object)
        Me.Name = name
        Me.Value = value
    End Sub
End Class

End Namespace
