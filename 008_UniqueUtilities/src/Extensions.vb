' Small stateless helpers for data and expression code. ExpressionSupport searches a LINQ
' expression tree breadth-first for its shallowest member access. The module adds checks used on
' raw values: a numeric-looking string, an empty Guid (with Nothing and DBNull counted as empty),
' whether a data record has a named column, and flagging a DataColumn as required.
Imports System.Data
Imports System.Text.RegularExpressions

Public NotInheritable Class ExpressionSupport
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Unwraps lambdas to their body, unary nodes to their operand, binary nodes to left then
    ''' right, and method calls to their arguments only (not the instance called on); any other node
    ''' type is dropped. Example: x =&gt; CObj(x.Age) goes lambda, Convert, then returns x.Age.
    ''' Returns Nothing if no member access is reached.
    ''' </summary>
    Public Shared Function GetMemberExpression(body As Linq.Expressions.Expression) As Linq.Expressions.MemberExpression
        Dim expressionQueue As New Generic.Queue(Of Linq.Expressions.Expression)()

        expressionQueue.Enqueue(body)

        While expressionQueue.Count > 0
            Dim currentExpression As Linq.Expressions.Expression = expressionQueue.Dequeue()

            If TypeOf currentExpression Is Linq.Expressions.MemberExpression Then
                Return currentExpression
            ElseIf TypeOf currentExpression Is Linq.Expressions.UnaryExpression Then
                expressionQueue.Enqueue(CType(currentExpression, Linq.Expressions.UnaryExpression).Operand)
            ElseIf TypeOf currentExpression Is Linq.Expressions.BinaryExpression Then
                Dim binaryExpression As Linq.Expressions.BinaryExpression = TryCast(currentExpression, Linq.Expressions.BinaryExpression)
                expressionQueue.Enqueue(binaryExpression.Left)
                expressionQueue.Enqueue(binaryExpression.Right)
            ElseIf TypeOf currentExpression Is Linq.Expressions.MethodCallExpression Then
                Dim methodCallExpression As Linq.Expressions.MethodCallExpression = TryCast(currentExpression, Linq.Expressions.MethodCallExpression)
                For Each expr As Linq.Expressions.Expression In methodCallExpression.Arguments
                    expressionQueue.Enqueue(expr)
                Next
            ElseIf TypeOf currentExpression Is Linq.Expressions.LambdaExpression Then
                expressionQueue.Enqueue(CType(currentExpression, Linq.Expressions.LambdaExpression).Body)
            End If
        End While

        Return Nothing
    End Function
End Class

Public Module Extensions

#Region "IsNumber"

    Function IsNumber(ByVal value As String) As Boolean
        ' Accepts an optional leading minus, then one or more digits or dots in any order, so
        ' "-12.5", "1.2.3" and "." match while "+5", "1e3" and "" do not; a Nothing value makes
        ' Regex.IsMatch throw.
        Return Regex.IsMatch(value, "^-?[\.0-9]+$")
    End Function

#End Region

#Region "IsGuidEmpty"

    Public Function IsGuidEmpty( _
           ByVal value As Object _
       ) As Boolean
        ' Nothing and DBNull both count as empty, so the method returns True for them without
        ' converting.
        If value IsNot Nothing AndAlso value IsNot DBNull.Value Then
            Dim testvalue = ConversionHelp.GetTFromObject(Of Guid)(value)
            Return testvalue = Guid.Empty
        End If
        Return True
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function IsEmpty( _
            ByVal value As Guid _
        ) As Boolean
        Return value = Guid.Empty
    End Function

#End Region


#Region "DataReader IsColumnExisted"

    <Runtime.CompilerServices.Extension()>
    Public Function HasColumn(dr As IDataRecord, columnName As [String]) As Boolean
        For i As Integer = 0 To dr.FieldCount - 1
            ' Compares lower-cased names, so the match is case-insensitive; a scan over every
            ' field, stopping at the first hit.
            If dr.GetName(i).ToLower() = columnName.ToLower() Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region


    ''' <summary>
    ''' Marks a column required (or not) for the edit grids: the IsRequired extended property that
    ''' Extenders.DataObject.Properties.ColumnRequired reads.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Sub SetColumnRequired(ByVal col As DataColumn, ByVal required As Boolean)
        Extenders.DataObject.Properties.ColumnRequired(col) = required
    End Sub
End Module
