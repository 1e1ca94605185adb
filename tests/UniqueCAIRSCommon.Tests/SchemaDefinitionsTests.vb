Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class SchemaDefinitionsTests

    Private Shared Function Definitions() As IEnumerable(Of Type)
        Return Utility.TableCreationManagement.ReturnAllDBDataDefinitionClassTypes().Where(Function(t) Not t.IsAbstract)
    End Function

    ''' <summary>
    ''' The database creator reads the fields of every table and view class, and the program reads
    ''' them again later: views rename the fields they take from a table (DBFieldCollection.Add sets
    ''' NameInView), which must not break a later reader.
    ''' </summary>
    <Fact>
    Public Sub EveryTableAndViewBuildsItsFieldsTwice()
        Dim failures As New List(Of String)
        For pass As Integer = 1 To 2
            For Each t As Type In Definitions()
                Try
                    If CType(Activator.CreateInstance(t), IClsDataDefinition).DataFields Is Nothing Then failures.Add(t.FullName & ": no fields")
                Catch ex As Exception
                    failures.Add(pass & " " & t.FullName & ": " & ex.GetBaseException().Message)
                End Try
            Next
        Next
        Assert.Empty(failures)
    End Sub

    ''' <summary>
    ''' A join written right after FROM names its first table; the joins after it don't.
    ''' </summary>
    <Fact>
    Public Sub EveryViewNamesATableAfterFrom()
        Dim failures As New List(Of String)
        For Each t As Type In Definitions().Where(Function(d) GetType(IClsDatabaseView).IsAssignableFrom(d))
            Dim sql As String = CType(Activator.CreateInstance(t), IClsDatabaseView).CreateViewSelectQueryText(DBField.EnumDBType.SQLServer)
            If Regex.IsMatch(sql, "\bFROM\s+(INNER|LEFT OUTER|RIGHT OUTER|FULL OUTER) JOIN", RegexOptions.IgnoreCase) Then failures.Add(t.FullName)
        Next
        Assert.Empty(failures)
    End Sub

    ''' <summary>
    ''' The database creator's first step: every table class becomes a DataTable with its columns,
    ''' keys, indexes and foreign keys; a view class that inherits a table class is no table.
    ''' </summary>
    <Fact>
    Public Sub TheCreatorFillsADataSetWithEveryTable()
        Dim ds As New DataSet
        Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, Nothing, Nothing)

        Assert.True(ds.Tables.Count > 800, ds.Tables.Count.ToString)
        Assert.True(ds.Tables.Contains("ChartGridByUser"))
        Assert.False(ds.Tables.Contains(View.BillingRunCostTransferInvoices.ViewNameShared))
    End Sub

    <Fact>
    Public Sub TheSubscriberRouteOfTheAccountsJoinsEachTableOnce()
        Dim sql As String = New View.AccountByTCOAndSubscriber().CreateViewSelectQueryText(DBField.EnumDBType.SQLServer)
        Assert.EndsWith(" FROM SubscriberMain INNER JOIN BillingAccountSubscriberAssoc ON SubscriberMain.GUID=BillingAccountSubscriberAssoc.SubscriberGUID" &
                        " INNER JOIN BillingAccount ON BillingAccountSubscriberAssoc.BillingAccountGUID=BillingAccount.GUID INNER JOIN Site ON SubscriberMain.SiteGUID=Site.GUID" &
                        " LEFT OUTER JOIN OrgData ON SubscriberMain.OrganizationGUID=OrgData.GUID LEFT OUTER JOIN OrgTCOAssoc ON OrgData.GUID=OrgTCOAssoc.OrgGUID", sql)
        Assert.Contains("(0) AS Precedence", sql)
    End Sub

    ''' <summary>
    ''' The managed-subscriber list reads the organization's TCO association row the resolved TCO
    ''' comes from, under the name its Fields give it.
    ''' </summary>
    <Fact>
    Public Sub TheResolvedTCOViewCarriesItsAssociationRow()
        Dim resolved As New View.SubscribersTCOResolved
        Dim sql As String = resolved.CreateViewSelectQueryText(DBField.EnumDBType.SQLServer)
        Assert.Contains("OrgTCOAssoc.GUID as SubscriberManagerAssocGuid FROM ", sql)
        Assert.NotNull(resolved.AdditionalViewFieldItem(View.SubscribersTCOResolved.AdditionalFields.SubscriberManagerAssocGuid))
    End Sub

    ''' <summary>
    ''' A schema's SQLJoin writes the operator that it is given between its qualified field and the value.
    ''' </summary>
    <Fact>
    Public Sub SQLJoinWritesTheOperatorItIsGiven()
        Dim account As New BillingAccount
        Assert.Equal(account.Fn(BillingAccount.Fields.GUID, True) & "<>X.GUID", account.SQLJoin(BillingAccount.Fields.GUID, "<>", "X.GUID"))
    End Sub

End Class
