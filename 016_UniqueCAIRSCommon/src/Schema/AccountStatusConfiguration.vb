' Defines the schema for a table of rules that pair an account status with an account type,
' optionally naming a work flow and work order description. It lists each column's type, dropdown
' source and default, and applies the unique constraints, the foreign key to the work flow table
' and an index to a DataSet. The field collection is built once on first use of DBFields. Every
' name lookup (DBFieldItem, Fn, SQLJoin) reads that collection, so the constraint and index
' methods depend on it too. A nested dropdown manager supplies only enabled work flows, with their
' columns renamed to ValueKEY and DataVALUE.
Imports System.Runtime.InteropServices
Imports Unique.Utilities
Imports Unique.Utilities.Search
Namespace Schema
''' <summary>
''' Determines what actions are performed when the status of a billing account changes.
''' </summary>
Partial Public Class AccountStatusConfiguration
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Each member's ToString is the key under which GetFields adds the field and DBFieldItem finds
    ''' it, so renaming a member changes the lookup key. Members are listed in a different order
    ''' than GetFields adds them; lookups go by name, so order does not matter.
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' The ID of this record.  Is a unique (unindexed) field.
        ''' </summary>
        GUID
        ''' <summary>
        ''' Determines whether the default actions that cairs.net normally performs are overridden (are not performed) for this type of status change.
        ''' </summary>
        Override_Default_Actions

        ''' <summary>
        ''' The account status that causes the action to be performed.
        ''' </summary>
        <ShowInGridView(, , ), DropdownManager(GetType(DTO.Table.BillingAccount.Status))>
        Account_Status

        ''' <summary>
        ''' The account type that this status relates to.
        ''' </summary>
        <ShowInGridView(, , ), DropdownManager(GetType(BillingAccount.Account_Type))>
        Account_Type

        ''' <summary>
        ''' If a work order should be generated for this status change, this determines the description to put on that work order.
        ''' </summary>
        Work_Order_Description
        ''' <summary>
        ''' Determines which work flow to use if a work order should be generated for this status change.
        ''' </summary>
        <DropdownManager(GetType(workFlowMainDropDownManger))>
        WorkFlowGUID
        ''' <summary>
        ''' The display options of the menu entry the record was added from (FrmAccountStatusConfigListMain).
        ''' </summary>
        FormDisplayOptions
    End Enum

    ''' <summary>
    ''' Builds a new properties object on each call, listing BillingAccount and BillingCycleHistory
    ''' as action classes.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retProperties As New Meta.DBSchema.MetaSchemaProperties
        retProperties.ActionClass.Add("BillingAccount")
        retProperties.ActionClass.Add("BillingCycleHistory")
        Return retProperties
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Assigns m_DbFields and also returns it. Account_Status and Account_Type are stored as Byte,
    ''' with dropdowns driven by the status and account-type enums. WorkFlowGUID carries the
    ''' relationship to the work flow table as well as the custom dropdown.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' New rows get a fresh Guid through DbFieldDefault.NewGUID.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        Dim dropStatus As New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccount.Status))
        m_DbFields.Add(New DBField(TableName, Fields.Account_Status.ToString, True, GetType(Byte), , , , , , "The account status that causes the action to be performed.", , dropStatus))
        Dim dropAccountType As New DBField.DropdownManagerClass(GetType(BillingAccount.Account_Type))
        m_DbFields.Add(New DBField(TableName, Fields.Account_Type.ToString, True, GetType(Byte), , , , , , "The account type that this status relates to.", , dropAccountType))
        ' Held in a local so its DropdownManager can be set after construction and before the
        ' field is added to the collection.
        Dim fieldWorkFlow As New DBField(TableName, Fields.WorkFlowGUID.ToString, False, GetType(Guid), , , WorkFlowMain.GUIDRelationship(Nothing), , , "Determines which work flow to use if a work order should be generated for this status change.")
        fieldWorkFlow.DropdownManager = New workFlowMainDropDownManger()
        m_DbFields.Add(fieldWorkFlow)
        m_DbFields.Add(New DBField(TableName, Fields.Work_Order_Description.ToString, False, GetType(String), , , , , , "The description to add to a work order that is generated for this type of status change."))
        m_DbFields.Add(New DBField(TableName, Fields.Override_Default_Actions.ToString, True, GetType(Boolean), , , , , , "Determines whether the default actions that cairs.net normally performs are overridden (are not performed) for this type of status change."))
        m_DbFields.Add(New DBField(TableName, Fields.FormDisplayOptions.ToString, False, GetType(Long), , , , , , "The display options of the menu entry the record was added from."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' The first access builds the collection; later accesses return the same instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Requires dsNew to already contain a table named TableName. The second constraint is
    ''' composite, allowing only one rule per status/type pair. For example, status 3 with type 1
    ''' and status 3 with type 2 can coexist, but a second status 3/type 1 row is rejected.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Account_Status), Fn(Fields.Account_Type))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' With Rule.None for delete and update, changes to a work flow row take no action on the
        ' rules that reference it.
        WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.None, Rule.None)
    End Sub


    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Indexes the foreign key column, which is not covered by a unique constraint.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.WorkFlowGUID))
    End Sub

    '*****************************************************
    '********   Support functions
    '*****************************************************
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName. When IncludeTableInName is True, it returns TableName &amp;
    ''' "." &amp; PermName instead, for use where column names could be ambiguous.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strRet As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strRet = TableName & "." & strRet
            End If
            Return strRet
        End Get
    End Property
    ''' <summary>
    ''' Nothing is inserted between the parts, so Operator must carry any spacing. For example,
    ''' SQLJoin(Fields.Account_Type, " = ", "2") gives the qualified column followed by " = 2".
    ''' Value is used verbatim.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property Description() As String
        Get
            Return "Determines what actions are performed when the status of a billing account changes."
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Supplies the WorkFlowGUID dropdown from the work flow table instead of from an enum.
    ''' </summary>
    Private Class workFlowMainDropDownManger
        Inherits DBField.DropdownManagerClass

        Public Sub New()
            MyBase.New()
            ' Marks this manager as having a custom dropdown, whose rows come from CustomDropdown.
            m_hasCustomDropdown = True
        End Sub

        ''' <summary>
        ''' Takes the work flow table and column names from a WorkFlowMain instance rather than
        ''' hard-coding them. The caller's fill delegate runs the query, and the result's columns
        ''' are renamed before it is returned.
        ''' </summary>
        Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
            Dim instWF As New WorkFlowMain
            Dim strTableNameP As String = instWF.TableName
            Dim strGuidField As String = instWF.Fn(WorkFlowMain.Fields.GUID)
            Dim strNameField As String = instWF.Fn(WorkFlowMain.Fields.WorkFlow_Name)
            Dim strDisabledField As String = instWF.Fn(WorkFlowMain.Fields.Disabled)

            Dim GrpEnabledOnly As New Search.Group
            ' Limits the list to work flows whose Disabled column is False.
            GrpEnabledOnly.AddItemToSearch(New Item(strDisabledField, "=", False, Data.DbType.Boolean))

            ' Column names are bracketed; the table name is inserted as is.
            Dim strCmd As String = String.Format("SELECT [{0}], [{1}] FROM {2}", strGuidField, strNameField, strTableNameP)

            Dim cargs As New DBField.DropdownManagerClass.FillTableArgs() With {.SearchGroup = GrpEnabledOnly, .SelectFromClause = strCmd}
            ' The delegate runs the SELECT with the search group applied as its filter.
            Dim dTableP As DataTable = dropArgs.FillTablePointer.Invoke(cargs)

            ' Renames by the original column names, so these must match the names used in the
            ' SELECT.
            dTableP.Columns.Item(strGuidField).ColumnName = "ValueKEY"
            dTableP.Columns.Item(strNameField).ColumnName = "DataVALUE"

            Return dTableP
        End Function
    End Class

End Class
End Namespace
