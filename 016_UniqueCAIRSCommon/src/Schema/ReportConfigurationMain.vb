Option Strict On

Imports System.Data.SqlClient

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CoreBase.Root

Namespace Schema

Partial Public Class ReportConfigurationMain
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary> Dictionary key entry for Report: SystemCategory search group.</summary>
    Public Const ReportSearchGroupDictionaryKey As String = "Report_SystemTypeSearchGroup"

    ''' <summary> Dictionary key entry for BillingParty table ID field.</summary>
    Public Const BillingPartyTableIDFieldDictionaryKey As String = "BillingParty_TableIDField"

#Region "Fields"

    Public Enum Fields

        [GUID]

        Report_Name

        System_Category

        Report_Separation_Option

        Generate_For_Portal

        OfflineReportPath

        ''' <summary>The account type (Schema.BillingAccount.Account_Type) of a billing report setup (the official/unofficial setup menus).</summary>
        CpaNpa

        ''' <summary>The account type (Schema.BillingAccount.Account_Type) of a combined report setup (the combined official/unofficial menus).</summary>
        DisplayOption

    End Enum

#End Region '/Fields

    ''' <summary>
    ''' What change was made, and what the schema was changed to.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of CAIRS.Common.Schema.Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lchanges As New Generic.List(Of Utility.ChangeSchemaItem)
        ' Account_Type is kept as a literal string because it is no longer a member of Fields. The
        ' rename target comes from the enum, so it follows any later rename.
        lchanges.Add(Utility.ChangeSchemaItem.RenamedField("Account_Type", Fields.System_Category.ToString, New DateTime(2011, 6, 3)))
        Return lchanges
    End Function

#Region "Methods"
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        'MetaProperties is an object that simply stores all of the properties that need to be
        'specified for the Action and Pipeline classes associated with the table.  All action and
        'pipeline classes associated with this table should be added to this collection in
        'this method.  MetaSchemaManager will retrieve all information needed from this method,
        'and uses that information where needed.

        'Actions are different methods that can be called from within the Unique environment.
        'Actions can control various parts of the process, perform tasks, or simply return values.
        'Depending on the autority given to the logged in user, they may or may not have the ability
        'to run certain actions.  When a new action is created in Visual Studio, it should be added
        'as text to this list.  That list is stored in the KB_ACTION table, and referenced by other 
        'parts of the system.  If the name is not recognized, Unique is forced to ignore the action,
        'even if security permissions have been set up for a specific role.  
        metaProperties.ActionClass.Add("BillingReportConfiguration")

        Return metaProperties
    End Function

#End Region '/Methods

#Region " Populate Fields "

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New DBFieldCollection

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , Nothing, , , Nothing, Nothing, ))

        ' Report_Name is limited to 50 characters. It is also used to name generated files, so it
        ' must produce a usable file name.
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Report_Name.ToString, True, GetType(String), 50, , , , , "The name of the report.  This name will be used in naming files and will be displayed to users when selecting a report.", ))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.System_Category.ToString, True, GetType(Byte), , , , , , "The system that this report configuration is for.", False, DropdownForSystemCategory))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Report_Separation_Option.ToString, True, GetType(Byte), , , , , , "Determines how the data for the report is categorized when the report is generated.", False, DropdownForReportSeparation))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Generate_For_Portal.ToString, True, GetType(Boolean), , , , , , "Determines whether or not this report gets generated as a file for Subscriber Portal.", , Nothing))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.CpaNpa.ToString, False, GetType(Byte), , , , , , "The account type of the accounts this report setup is for (official or unofficial setup).", , Nothing))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.DisplayOption.ToString, False, GetType(Byte), , , , , , "The account type of the accounts this combined report setup is for.", , Nothing))

        Return Me.m_DbFields
    End Function

    ''' <summary>
    ''' These values are stored in a Byte column. Existing members must never be renumbered, and new
    ''' ones need values no higher than 255.
    ''' </summary>
    Public Enum ReportSeparationOption As Byte
        All_bills = 0
        By_Parent_Child_Accounts = 1
        By_Billing_Account = 2
        By_Billing_Central_Account = 3
    End Enum

    Public Enum SystemCategory As Byte
        Finance = 0
        Workforce = 1
        ' Categories of the bill delivery's alternate reports (018 BillExecution), next free values.
        BillsOfficial = 2
        BillsUnOfficial = 3
        AccountSummaryByDeptAndExtOfficial = 4
        AccountSummaryByDeptAndExtUnOfficial = 5
        ' Categories of the call billing's report templates (001 FrmAlternateReportSelectionDialog: call billing also
        ' lists the alternate payer's, pre-call billing the temporary payer's), next free values.
        CallBilling = 6
        AlternatePayer = 7
        PreCallBilling = 8
        TempPayer = 9
        ' Billing report categories of the funding-provider and carrier accounts (001 AccountBillDetailControl), next free values.
        FundingProviderBilling = 10
        CarrierBilling = 11
        ' Sub-report categories of the combined report setup (001 FrmBillingReportCombinedDetail), next free values.
        DefaultSystemCairsReport = 12
        Normal = 13
    End Enum

    ''' <summary>
    ''' Each call returns a new dropdown manager, so no instance is shared between fields.
    ''' </summary>
    Public Function DropdownForReportSeparation() As DBField.DropdownManagerClass
        Dim reportSeparationDropdown As New DBField.DropdownManagerClass(GetType(ReportSeparationOption))
        Return reportSeparationDropdown
    End Function

    Public Function DropdownForSystemCategory() As DBField.DropdownManagerClass
        Dim SystemCategoryDropdown As New DBField.DropdownManagerClass(GetType(SystemCategory))
        ' The list is sorted by name rather than by value. With the current members both orders
        ' give Finance, then Workforce.
        SystemCategoryDropdown.EnumDropDownSort = Unique.Utilities.EnumSortOption.Alphabetical
        Return SystemCategoryDropdown
    End Function


    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If Me.m_DbFields Is Nothing Then Me.m_DbFields = GetFields()
            Return Me.m_DbFields
        End Get
    End Property

#End Region

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
        ' A report name has to be unique only within its System_Category. The same name may exist
        ' once under Finance and once under Workforce.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.Report_Name), Fn(Fields.System_Category))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim PermName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Return Me.TableName & "." & PermName
            Return PermName
        End Get
    End Property

    Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ReadOnly Property Description As String
        Get
            Return "Keeps track of the configuration for alternate billing reports."
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' This adds a foreign key from p_TableToRelate.p_GUIDFieldToRelate to this table's GUID, using
    ''' the given delete and update rules. A new instance is created only to read TableName and Fn
    ''' from a shared method.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String,
                                   ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)

        Dim objTable As New ReportConfigurationMain
        CreateForeignKey(p_dsNew, p_TableToRelate, objTable.TableName, p_GUIDFieldToRelate, objTable.Fn(Fields.GUID, False), DeleteRule,
                         "", UpdateRule)

    End Sub

    ''' <summary>
    ''' Fields that point at a report configuration use this relationship to display Report_Name
    ''' instead of the raw GUID.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim objTable As New ReportConfigurationMain
        Return New DBField.SchemaRelationship(objTable, Fields.GUID.ToString, New String() {Fields.Report_Name.ToString})
    End Function

End Class

End Namespace
