' Stands in for the DevExpress WinForms suite (not served): DevExpress.Data.Filtering, the criteria
' a grid filters by. A criteria tree is written as a DataView RowFilter expression (ToString), which
' the grid sets on the list it shows.
Imports System.Globalization

Namespace DevExpress.Data.Filtering
    Friend Enum GroupOperatorType
        [And]
        [Or]
    End Enum

    Public Enum BinaryOperatorType
        Equal
        [Like]
    End Enum

    ''' <summary>Una condizione; ToString la dà nella sintassi di DataView.RowFilter.</summary>
    Public MustInherit Class CriteriaOperator
        ''' <summary>Tutte le condizioni date, tralasciando quelle Nothing; Nothing se non ne resta nessuna.</summary>
        Public Shared Function [And](ParamArray operands As CriteriaOperator()) As CriteriaOperator
            Return GroupOperator.Combine(GroupOperatorType.And, operands)
        End Function

        ''' <summary>Almeno una delle condizioni date, tralasciando quelle Nothing; Nothing se non ne resta nessuna.</summary>
        Public Shared Function [Or](ParamArray operands As CriteriaOperator()) As CriteriaOperator
            Return GroupOperator.Combine(GroupOperatorType.Or, operands)
        End Function

        ''' <summary>La condizione come filtro di DataView ("" per Nothing).</summary>
        Friend Shared Function ToRowFilter(ByVal criteria As CriteriaOperator) As String
            Return If(criteria Is Nothing, "", criteria.ToString())
        End Function
    End Class

    Friend Class OperandProperty
        Inherits CriteriaOperator
        Private ReadOnly Property PropertyName As String
        Public Sub New(ByVal propertyName As String)
            Me.PropertyName = propertyName
        End Sub
        Public Overrides Function ToString() As String
            Return "[" & PropertyName.Replace("\", "\\").Replace("]", "\]") & "]"
        End Function
    End Class

    Friend Class OperandValue
        Inherits CriteriaOperator
        Friend ReadOnly Property Value As Object
        Public Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Select Case True
                Case Value Is Nothing OrElse IsDBNull(Value)
                    Return "NULL"
                Case TypeOf Value Is String, TypeOf Value Is Char, TypeOf Value Is Guid
                    Return "'" & Value.ToString().Replace("'", "''") & "'"
                Case TypeOf Value Is Date
                    Return "#" & CDate(Value).ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#"
                Case TypeOf Value Is Boolean
                    Return If(CBool(Value), "true", "false")
                Case Else
                    Return Convert.ToString(Value, CultureInfo.InvariantCulture)
            End Select
        End Function
    End Class

    ''' <summary>Confronto fra una colonna e un valore.</summary>
    Public Class BinaryOperator
        Inherits CriteriaOperator
        Private ReadOnly Property LeftOperand As OperandProperty
        Private ReadOnly Property RightOperand As OperandValue
        Private ReadOnly Property OperatorType As BinaryOperatorType

        Public Sub New(ByVal propertyName As String, ByVal value As Object, ByVal type As BinaryOperatorType)
            LeftOperand = New OperandProperty(propertyName)
            RightOperand = New OperandValue(value)
            OperatorType = type
        End Sub

        Public Overrides Function ToString() As String
            If RightOperand.Value Is Nothing OrElse IsDBNull(RightOperand.Value) Then
                ' Un confronto con Nothing vale come IS NULL
                Return "(" & LeftOperand.ToString() & " IS NULL)"
            End If
            If OperatorType = BinaryOperatorType.Like Then
                Return "(" & LeftOperand.ToString() & " LIKE " & LikePattern(Convert.ToString(RightOperand.Value, CultureInfo.InvariantCulture)) & ")"
            End If
            Return "(" & LeftOperand.ToString() & " = " & RightOperand.ToString() & ")"
        End Function

        ''' <summary>
        ''' Il modello LIKE per DataView: un % all'inizio o alla fine resta un carattere jolly; RowFilter
        ''' non ne accetta altrove, così gli altri % e _ vi si cercano come caratteri, racchiusi in [].
        ''' </summary>
        Private Shared Function LikePattern(ByVal pattern As String) As String
            Dim starts As Boolean = pattern.StartsWith("%")
            Dim body As String = If(starts, pattern.Substring(1), pattern)
            Dim ends As Boolean = body.EndsWith("%") AndAlso body.Length > 0
            If ends Then body = body.Substring(0, body.Length - 1)
            Dim sb As New Text.StringBuilder()
            For Each c As Char In body
                If "*%[]".IndexOf(c) >= 0 Then sb.Append("["c).Append(c).Append("]"c) Else sb.Append(c)
            Next
            Return "'" & If(starts, "%", "") & sb.ToString().Replace("'", "''") & If(ends, "%", "") & "'"
        End Function
    End Class

    Friend Class GroupOperator
        Inherits CriteriaOperator
        Private ReadOnly Property OperatorType As GroupOperatorType
        Private ReadOnly Property Operands As New List(Of CriteriaOperator)

        Public Sub New(ByVal type As GroupOperatorType, ParamArray operands As CriteriaOperator())
            OperatorType = type
            Me.Operands.AddRange(operands.Where(Function(o) o IsNot Nothing))
        End Sub

        ''' <summary>Il gruppo delle condizioni non Nothing: Nothing se nessuna, la sola se una.</summary>
        Friend Shared Function Combine(ByVal type As GroupOperatorType, ByVal operands As CriteriaOperator()) As CriteriaOperator
            Dim present = If(operands, {}).Where(Function(o) o IsNot Nothing).ToArray()
            If present.Length = 0 Then Return Nothing
            If present.Length = 1 Then Return present(0)
            Return New GroupOperator(type, present)
        End Function

        Public Overrides Function ToString() As String
            If Operands.Count = 0 Then Return ""
            Return "(" & String.Join(If(OperatorType = GroupOperatorType.And, " AND ", " OR "), Operands.Select(Function(o) o.ToString())) & ")"
        End Function
    End Class
End Namespace
