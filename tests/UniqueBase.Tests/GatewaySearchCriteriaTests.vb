' Serializes search criteria to bytes and hands them by reflection to the private method through
' which GatewayWorker reads a client's criteria, then checks the result. A query-info object with
' a sort and a select field reads back with its values. Criteria holding a value of an unexpected
' type are refused with SerializationException.
Imports System.Reflection
Imports System.Runtime.Serialization
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities
Imports Unique.Utilities.Search

''' <summary>The gateway service reading the search criteria bytes that a client sends (GatewayWorker).</summary>
Public Class GatewaySearchCriteriaTests

    ''' <summary>
    ''' Serializes with SerializeBinary and invokes the private shared
    ''' DoQueryWork_ResolveSearchCriteria on those bytes. Reflection wraps any throw in
    ''' TargetInvocationException, so the inner exception is rethrown for Assert.Throws to see.
    ''' </summary>
    Private Shared Function Resolve(ByVal search As ISearchCriteria) As ISearchCriteria
        Dim worker As Type = GetType(BusinessBase(Of )).Assembly.GetType("Unique.Base.GatewayWorker")
        Dim resolveMethod As MethodInfo = worker.GetMethod("DoQueryWork_ResolveSearchCriteria", BindingFlags.NonPublic Or BindingFlags.Static)
        Try
            Return DirectCast(resolveMethod.Invoke(Nothing, New Object() {New Serialize().SerializeBinary(search)}), ISearchCriteria)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>As the display settings are listed: a display key's criteria with a sort and a select field.</summary>
    <Fact>
    Public Sub ADisplayKeySearchReads()
        Dim args As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
        args.SearchGroup.AddItemToSearch(New Item("Display_Key", "=", "FrmSetMenu", DbType.String))
        ' An is-null search item reads back with DBNull.Value as its parameter value, as the
        ' assert below checks.
        args.SearchGroup.AddItemToSearch(Item.NewIsNullSearch("UserGUID", True))
        args.OrderByDefaultList.Add(New SortItem("Display_Key"))
        args.SelectClauseDefaultList.Add(SelectField.Create("Display_Key", "Display_Key"))

        Dim read = DirectCast(Resolve(args), ArgsBaseQueryInfo)

        Assert.Equal("FrmSetMenu", read.SearchGroup.Items(0).ParameterValue)
        Assert.Same(DBNull.Value, read.SearchGroup.Items(1).ParameterValue)
    End Sub

    <Fact>
    Public Sub ASearchHoldingAnotherTypeIsRefused()
        Dim search As New SearchGroup(SearchOperator.AND)
        ' The item's value is a Hashtable, the type the reader refuses.
        search.AddItemToSearch(New Item("Display_Key", "=", New Collections.Hashtable From {{"Display_Key", "FrmSetMenu"}}, DbType.Object))

        Assert.Throws(Of SerializationException)(Function() Resolve(search))
    End Sub

End Class
