' Calls the shared Create and Fetch methods of a business object type known only at run time,
' using reflection. The non-generic class returns IBusinessBase, and the generic class wraps one
' such invoker and casts its results to BO. Lookups include public static methods inherited from
' base classes.
Imports System.Reflection

Namespace Invocation

    Public Class InvokeBusinessObject

        ''' <summary>
        ''' Both Create overloads use this name and differ only in the parameter types they ask for.
        ''' </summary>
        Private Const mc_CreateMethodName As String = "Create"

        Public Sub New(ByVal BOType As Type)
            Me.BOType = BOType
        End Sub

        Private Property BOType As Type

        Public Function Create() As IBusinessBase
            ' Type.EmptyTypes picks the parameterless Create. A name-only lookup would throw
            ' AmbiguousMatchException whenever both Create overloads are visible.
            Dim staticMethod As MethodInfo = GetStaticMethodInfo(mc_CreateMethodName, Type.EmptyTypes)
            Dim result = staticMethod.Invoke(Nothing, Nothing)
            Return CType(result, IBusinessBase)
        End Function

        Public Function Create(ByVal search As Unique.Utilities.Search.ISearchCriteria) As IBusinessBase
            ' Asks for the overload whose single parameter is exactly ISearchCriteria.
            Dim staticMethod As MethodInfo = GetStaticMethodInfo(mc_CreateMethodName, {GetType(Unique.Utilities.Search.ISearchCriteria)})
            Dim result = staticMethod.Invoke(Nothing, {search})
            Return CType(result, IBusinessBase)
        End Function

        Public Function Fetch(ByVal search As Unique.Utilities.Search.ISearchCriteria) As IBusinessBase
            ' Fetch is found by name alone, so it works only while one public static Fetch is
            ' visible on the type or its bases.
            Dim staticMethod As MethodInfo = GetStaticMethodInfo("Fetch")
            Dim result = staticMethod.Invoke(Nothing, {search})
            Return CType(result, IBusinessBase)
        End Function

        Private Function GetStaticMethodInfo(ByVal methodName As String) As MethodInfo
            ' FlattenHierarchy lets public static members declared on a base class be found
            ' through the derived BOType.
            Return BOType.GetMethod(methodName, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.FlattenHierarchy)
        End Function

        Private Function GetStaticMethodInfo(ByVal methodName As String, ByVal parameterTypes As Type()) As MethodInfo
            Return BOType.GetMethod(methodName, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.FlattenHierarchy, Nothing, parameterTypes, Nothing)
        End Function

    End Class

    ''' <summary>
    ''' Each instance creates its invoker for GetType(BO) when it is constructed; a result of
    ''' another type makes the cast throw InvalidCastException.
    ''' </summary>
    Public Class InvokeBusinessObject(Of BO As IBusinessBase)
        Private Property Invoker As InvokeBusinessObject = New InvokeBusinessObject(GetType(BO))

        Public Function Create() As BO
            Dim result = Invoker.Create()
            Return CType(result, BO)
        End Function

        Public Function Create(ByVal search As Unique.Utilities.Search.ISearchCriteria) As BO
            Dim result = Invoker.Create(search)
            Return CType(result, BO)
        End Function

        Public Function Fetch(ByVal search As Unique.Utilities.Search.ISearchCriteria) As BO
            Dim result = Invoker.Fetch(search)
            Return CType(result, BO)
        End Function

    End Class

End Namespace
