Imports System.Linq.Expressions
Imports System.Reflection

Partial Public NotInheritable Class ExpressionSupport

    ''' <summary>
    ''' The member that a lambda such as Function(b) b.Name selects, as the member type asked for.
    ''' A conversion around the member (a value type read as Object) is looked through.
    ''' </summary>
    Public Shared Function GetMember(Of T As MemberInfo)(ByVal expression As LambdaExpression) As T
        Return CType(GetMemberExpression(expression.Body).Member, T)
    End Function

    ''' <summary>
    ''' The property that a lambda such as Function(b) b.Name selects.
    ''' </summary>
    Public Shared Function GetProperty(Of TSource, TResult)(ByVal expression As Expression(Of Func(Of TSource, TResult))) As PropertyInfo
        Return GetMember(Of PropertyInfo)(expression)
    End Function

End Class
