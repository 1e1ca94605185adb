' Server side of the SOAP gateway. It rebuilds a call on Gateway's public generic methods from an
' assembly name, a type name and serialized search criteria, then serializes the result for the
' reply. DoQueryWork runs its four helpers in order: deserialize the criteria, find the Gateway
' method named by the action and close it over the named type, invoke it, and binary-serialize the
' returned business object. FetchTotal shares the first two steps but returns the Long as it is.
' Because the call goes back through Gateway's routing, the GatewayPath configured on this server
' decides where the work is done.
Imports System.Reflection
Imports System.ServiceModel
Imports Unique.Base.Gateway.Soap
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.CoreBase.Root
Imports Unique.Utilities.Search.ComparisonOperator
Imports System.Web.Services

Friend NotInheritable Class GatewayWorker
    ''' <summary>
    ''' Each member's name must match a public shared method on Gateway, because the lookup uses
    ''' actionName.ToString; for example, Action.PagedList looks up "PagedList".
    ''' </summary>
    Public Enum Action
        Fetch = 0
        List = 1
        PagedList = 2
        Update = 3
        Insert = 4
        Delete = 5
        FetchTotal = 6
    End Enum
    Private Sub New()

    End Sub

    ''' <summary>
    ''' The optional page arguments default to 0 and are used only for PagedList.
    ''' </summary>
    Private Shared Function DoQueryWork(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal actionName As Action, Optional ByVal pageNumber As Integer = Nothing, Optional ByVal pageSize As Integer = Nothing) As Byte()
        Dim srch = DoQueryWork_ResolveSearchCriteria(search)
        Dim mi = DoQueryWork_GetActionMethod(assemblyName, typeName, actionName)
        Dim bo = DoQueryWork_ReturnBusinessObjectFromMethod(mi, srch, actionName, pageNumber, pageSize)
        Return DoQueryWork_SerializeBO(bo)
    End Function
    Private Shared Function DoQueryWork_ResolveSearchCriteria(ByVal search() As Byte) As ISearchCriteria
        Dim ser As New Serialization.Formatters.Binary.BinaryFormatter
        ' The binder is given the criteria interface plus Group, Item, SortItem and ISelectField;
        ' which types it accepts is decided by AllowedTypesBinder.
        ser.Binder = New AllowedTypesBinder(GetType(ISearchCriteria), GetType(Group), GetType(Item), GetType(DAOCore.DAODataCommand.SortItem), GetType(DAOCore.DAODataCommand.ISelectField))
        ' No bytes means Nothing criteria, which is passed on unchanged.
        If search IsNot Nothing Then
            Using ms As New IO.MemoryStream(search)
                Return DirectCast(ser.Deserialize(ms), ISearchCriteria)
            End Using
        Else
            Return Nothing
        End If
    End Function
    Private Shared Function DoQueryWork_GetActionMethod(ByVal assemblyName As String, ByVal typeName As String, ByVal actionName As Action) As MethodInfo
        ' Assembly.Load takes the simple name sent by the client. asm.GetType returns Nothing for
        ' an unknown type name, and MakeGenericMethod then throws.
        Dim asm As Assembly = Assembly.Load(assemblyName)
        Dim type As Type = asm.GetType(typeName)
        Dim mi As MethodInfo
        ' Fetch and PagedList are looked up by their parameter lists and the other actions by name
        ' alone; a name-only lookup throws AmbiguousMatchException if Gateway has more than one
        ' public shared method with that name.
        If actionName = Action.Fetch Then
            mi = GetType(Gateway.Gateway).GetMethod(actionName.ToString, BindingFlags.Public Or BindingFlags.Static, Nothing, New Type() {GetType(ISearchCriteria)}, Nothing)
        ElseIf actionName = Action.PagedList Then
            mi = GetType(Gateway.Gateway).GetMethod(actionName.ToString, BindingFlags.Public Or BindingFlags.Static, Nothing, New Type() {GetType(ISearchCriteria), GetType(Integer), GetType(Integer)}, Nothing)
        Else
            mi = GetType(Gateway.Gateway).GetMethod(actionName.ToString, BindingFlags.Public Or BindingFlags.Static)
        End If
        ' MakeGenericMethod checks the type against the method's constraints and throws
        ' ArgumentException if it does not satisfy them; for example, List requires an IListable.
        Return mi.MakeGenericMethod(type)
    End Function

    Private Shared Function DoQueryWork_ReturnBusinessObjectFromMethod(ByVal mi As MethodInfo, ByVal srch As ISearchCriteria, ByVal actionName As Action, ByVal pageNumber As Integer, ByVal pageSize As Integer) As IBusinessBase
        ' Invoke wraps any exception thrown by the Gateway method in a TargetInvocationException.
        If actionName = Action.Fetch Then
            Return DirectCast(mi.Invoke(Nothing, New Object() {srch}), IBusinessBase)
        ElseIf actionName = Action.PagedList Then
            Return DirectCast(mi.Invoke(Nothing, New Object() {srch, pageNumber, pageSize}), IBusinessBase)
        Else
            ' List, and any other action that reaches this branch, passes only the criteria.
            Return DirectCast(mi.Invoke(Nothing, New Object() {srch}), IBusinessBase)
        End If
    End Function
    Private Shared Function DoQueryWork_SerializeBO(ByVal bo As IBusinessBase) As Byte()
        Dim ser As New Serialization.Formatters.Binary.BinaryFormatter
        Using ms As New IO.MemoryStream
            ser.Serialize(ms, bo)
            Return ms.ToArray()
        End Using
    End Function
    Public Shared Function Fetch(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Byte()
        Return DoQueryWork(assemblyName, typeName, search, Action.Fetch)
    End Function

    Public Shared Function List(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Byte()
        Return DoQueryWork(assemblyName, typeName, search, Action.List)
    End Function

    Public Shared Function PagedList(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer) As Byte()
        Return DoQueryWork(assemblyName, typeName, search, Action.PagedList, pageNumber, pageSize)
    End Function
    Public Shared Function Delete(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte()

    End Function

    Public Shared Function Insert(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte()

    End Function

    Public Shared Function Update(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte()

    End Function
    Public Shared Function FetchTotal(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Long
        Dim srch = DoQueryWork_ResolveSearchCriteria(search)
        Dim mi = DoQueryWork_GetActionMethod(assemblyName, typeName, Action.FetchTotal)
        ' Invoke returns the Long boxed, and CLng unboxes it.
        Return CLng(mi.Invoke(Nothing, New Object() {srch}))
    End Function
End Class
