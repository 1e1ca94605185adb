' Calls the shared PagedList, List and FetchTotal methods of BusinessList closed over a run-time
' list type and item type, looking each one up by name with reflection. The key/value variants
' reuse those calls and present the resulting list as IKeyValue items. The generic class wraps one
' non-generic invoker and casts its results to the list type BL.
Imports System.Reflection
Imports Unique.Extensions.ReflectionExtensions
Imports Unique.Utilities.Extensions.EnumExtensions

Namespace Invocation

    Public Class InvokeBusinessList

        Public Sub New(ByVal BLType As Type, ByVal BOType As Type)
            Me.BLType = BLType
            Me.BOType = BOType
        End Sub

        Private Property BLType As Type
        Private Property BOType As Type

        Public Function PagedList(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Int16) As IBusinessBase
            Dim staticMethod As MethodInfo = GetStaticMethodInfo("PagedList")
            Dim list = staticMethod.Invoke(Nothing, {queryInfo, pageNumber, pageSize})
            Return CType(list, IBusinessBase)
        End Function

        Public Function KeyValuePagedList(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Int16) As IEnumerable(Of IKeyValue)
            ' The returned business object is converted to IEnumerable implicitly, which throws
            ' InvalidCastException if the list does not implement it.
            Dim list As IEnumerable = PagedList(queryInfo, pageNumber, pageSize)
            Dim kvpList As IEnumerable(Of IKeyValue) = TryCast(list, IEnumerable(Of IKeyValue))
            ' When the list is not already an IEnumerable(Of IKeyValue), each item is cast and
            ' copied into a new list; any item that is not an IKeyValue throws at this point.
            If kvpList Is Nothing Then
                kvpList = list.Cast(Of IKeyValue).ToList()
            End If
            Return kvpList
        End Function

        Public Function KeyValueList(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria) As IEnumerable(Of IKeyValue)
            ' ToList forces every item to be cast now, so a non-IKeyValue item fails inside this
            ' call rather than during a later enumeration.
            Return CType(List(queryInfo), IEnumerable).
                Cast(Of Object)().
                Select(Function(l) l).
                Cast(Of IKeyValue)().
                ToList
        End Function

        Public Function List(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria) As IBusinessBase
            Dim staticMethod As MethodInfo = GetStaticMethodInfo("List")
            Dim result = staticMethod.Invoke(Nothing, {queryInfo})
            Return CType(result, IBusinessBase)
        End Function

        Public Function FetchTotal(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria) As Integer
            Dim staticMethod As MethodInfo = GetStaticMethodInfo("FetchTotal")
            ' Invoke returns Object, which is converted to Integer on return; a total outside the
            ' Integer range throws OverflowException.
            Dim i = staticMethod.Invoke(Nothing, {queryInfo})
            Return i
        End Function

        Private Function GetStaticMethodInfo(ByVal methodName As String) As MethodInfo
            ' The generic type takes BLType first and BOType second. Only public static methods
            ' declared on that closed type are searched. A missing name returns Nothing, so the
            ' caller's Invoke then throws NullReferenceException, and an overloaded name makes
            ' GetMethod throw AmbiguousMatchException.
            Dim listType As Type = GetType(Base.BusinessList(Of ,)).MakeGenericType(BLType, BOType)
            Return listType.GetMethod(methodName, BindingFlags.Public Or BindingFlags.Static)
        End Function

    End Class

    ''' <summary>
    ''' The type parameters are listed as BO then BL, but the invoker is built with BL first,
    ''' matching the order BusinessList expects.
    ''' </summary>
    Public Class InvokeBusinessList(Of BO As IBusinessBase, BL As IBusinessList(Of BO))
        ''' <summary>
        ''' Each wrapper instance creates its own invoker when it is constructed.
        ''' </summary>
        Private Property Invoker As InvokeBusinessList = New InvokeBusinessList(GetType(BL), GetType(BO))
        Public Function PagedList(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Int16) As BL
            Dim list = Invoker.PagedList(queryInfo, pageNumber, pageSize)
            Return CType(list, BL)
        End Function

        Public Function List(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria) As BL
            Dim result = Invoker.List(queryInfo)
            Return CType(result, BL)
        End Function

        Public Function KeyValuePagedList(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Int16) As IEnumerable(Of IKeyValue)
            Return Invoker.KeyValuePagedList(queryInfo, pageNumber, pageSize)
        End Function

        Public Function FetchTotal(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria) As Integer
            Return Invoker.FetchTotal(queryInfo)
        End Function

        Public Function KeyValueList(ByVal queryInfo As Unique.Utilities.Search.ISearchCriteria) As IEnumerable(Of IKeyValue)
            Return Invoker.KeyValueList(queryInfo)
        End Function

    End Class

End Namespace
