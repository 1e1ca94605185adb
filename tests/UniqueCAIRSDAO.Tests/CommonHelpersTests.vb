' Exercises shared helpers in memory, without the test database: the charge type coverage rule, an
' import table helper over a DataSet, and a schema join string. ConfigImportHelper supplies only
' the key fields and the GUID column position, and NewConfigData builds the one table it expects.
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.DynamicBilling.Support
Imports Unique.DTO.Table
Imports Schema = Unique.CAIRS.Common.Schema

''' <summary>
''' Helpers of Unique.CAIRS.Common that the DAO layer uses: the charge type rule of dynamic billing
''' and the import table helper's lookups by GUID and by key fields.
''' </summary>
Public Class CommonHelpersTests

    <Fact>
    Public Sub AllChargesOnTheStoredSideCoversEveryCheckedType()
        Dim helper As New ChargeTypeHelper()
        ' Coverage runs one way only: All_Charges as the stored side covers One_Time_Charges, but
        ' the reverse test below is false.
        Assert.True(helper.IsChargeTypeCovered(BilledAssignmentAccounts.ChargeType.All_Charges, BilledAssignmentAccounts.ChargeType.One_Time_Charges))
        Assert.True(helper.IsChargeTypeCovered(BilledAssignmentAccounts.ChargeType.Call_Charges, BilledAssignmentAccounts.ChargeType.Call_Charges))
    End Sub

    <Fact>
    Public Sub AnotherStoredTypeCoversOnlyItself()
        Dim helper As New ChargeTypeHelper()
        Assert.False(helper.IsChargeTypeCovered(BilledAssignmentAccounts.ChargeType.One_Time_Charges, BilledAssignmentAccounts.ChargeType.All_Charges))
    End Sub

    ''' <summary>An import helper over the service configuration table, keyed by name and start type.</summary>
    Private Class ConfigImportHelper
        Inherits ImportCoreDataTableHelperBase(Of Schema.ServiceManagerConfiguration)

        Public Sub New(ds As DataSet)
            MyBase.New(ds)
        End Sub

        Protected Overrides Sub AfterTableInitialized()
            ' m_posGUID is not declared in this class; the test below expects helper.GUID to give
            ' the current row's GUID once this ordinal is set.
            If Me.Table IsNot Nothing Then m_posGUID = Me.Table.Columns("GUID").Ordinal
        End Sub

        Public Overrides ReadOnly Property HelperResultsDefaultDataToImportForNewRow As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property AffectedTableFields As TableField()
            Get
                Return {}
            End Get
        End Property

        Public Overrides ReadOnly Property KeyFields As String()
            Get
                ' Both fields are needed: the two test rows share the name Mailer, and only
                ' Startup_Type (1 and 2) tells their dictionary keys apart.
                Return {"Service_Action_Name", "Startup_Type"}
            End Get
        End Property
    End Class

    Private Shared Function NewConfigData() As DataSet
        Dim ds As New DataSet()
        Dim tbl = ds.Tables.Add(Schema.ServiceManagerConfiguration.TblName)
        tbl.Columns.Add("GUID", GetType(Guid))
        tbl.Columns.Add("Service_Action_Name", GetType(String))
        tbl.Columns.Add("Startup_Type", GetType(Byte))
        Return ds
    End Function

    <Fact>
    Public Sub DictionariesFindTheRowByGuidAndByItsKeyFields()
        Dim ds = NewConfigData()
        Dim g1 = Guid.NewGuid(), g2 = Guid.NewGuid()
        ds.Tables(0).Rows.Add(g1, "Mailer", 1)
        Dim second = ds.Tables(0).Rows.Add(g2, "Mailer", 2)

        Dim helper As New ConfigImportHelper(ds)
        helper.InitializeDictionaries()
        helper.CurrentRow = second

        Assert.Same(second, helper.DictByGuid(g2))
        Assert.Same(second, helper.DictByName(helper.GetCurrentRowDictionaryKey()))
        ' A count of 2 shows the duplicate name did not collapse the rows into one entry.
        Assert.Equal(2, helper.DictByName.Count)
        Assert.Equal(g2, helper.GUID)
    End Sub

    <Fact>
    Public Sub DataWithoutTheHelpersTableIsRejected()
        ' Assert.Throws matches the exact type, so the constructor must throw Exception itself,
        ' not a subclass.
        Dim ex = Assert.Throws(Of Exception)(Function() New ConfigImportHelper(New DataSet()))
        Assert.Contains(Schema.ServiceManagerConfiguration.TblName, ex.Message)
    End Sub

    <Fact>
    Public Sub ColumnMappingJoinIsQualifiedWithItsTemplateTable()
        Dim sch As New Schema.Interface411_ColumnMapping()
        ' The expected text qualifies both sides with Template411, the table name, rather than the
        ' schema class names.
        Assert.Equal("Template411_ColumnMapping.Interface411GUID = Template411.GUID",
                     sch.SQLJoin(Schema.Interface411_ColumnMapping.Fields.Interface411GUID, "=", New Schema.Interface411().Fn(Schema.Interface411.Fields.GUID, True)))
    End Sub

End Class
