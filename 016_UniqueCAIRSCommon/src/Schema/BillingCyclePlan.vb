' Describes the billing cycle plan table, where each row is one billing cycle with its date range,
' billing and due dates, sequence number and account type. DBFields builds the column list once
' and caches it. Fn and the default indexer turn Fields members into column names and field
' definitions. Other schemas use RelateToBillingCyclePlan and GUIDRelationship to point a GUID
' column at this table. The nested dropdown manager lists the cycles of one account type in
' sequence order.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema
Imports System.Data

Namespace Schema
  Partial Public Class BillingCyclePlan
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim p As New MetaSchemaProperties
      p.ActionClass.Add("BillingReportConfiguration")
      Return p
    End Function

    ''' <summary>
    ''' Registers one schema change item that pairs the name Official with the Account_Type column.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim cur As New List(Of Utility.ChangeSchemaItem)
      cur.Add(New Utility.ChangeSchemaItem("Official", Fields.Account_Type.ToString, #5/19/2009#))
      Return cur
    End Function

#Region "Table connection"
    ''' <summary>
    ''' Returns the shared TblName, so instance and shared callers resolve the same table.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return Schema.BillingCyclePlan.TblName
      End Get
    End Property

    ''' <summary>
    ''' Fills m_DbFields directly and returns it, and DBFields then assigns the same collection
    ''' again. Every column is required except PeriodType, which relies on the constructor's
    ''' optional defaults.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.Sequence.ToString, True, GetType(Byte), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, "The order of the billing cycle in the sequence.  The first cycle of the fiscal year has the lowest number.", False))
      m_DbFields.Add(New DBField(TableName, Fields.From_Date.ToString, True, GetType(Date), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, "Provides the From Date and Time of the Billing Cycle selected.", False))
      m_DbFields.Add(New DBField(TableName, Fields.To_Date.ToString, True, GetType(Date), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, "Provides the To Date and Time of the Billing Cycle selected.", False))
      m_DbFields.Add(New DBField(TableName, Fields.Billing_Date.ToString, True, GetType(Date), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, "The date to begin billing for this billing cycle.", False))
      m_DbFields.Add(New DBField(TableName, Fields.Due_Date.ToString, True, GetType(Date), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, "Provides the due date for this billing cycle.", False))
      ' Account_Type is offered as a dropdown of the BillingAccount.Account_Type enum.
      Dim AccountTypeManager As New DBField.DropdownManagerClass(GetType(BillingAccount.Account_Type))

      m_DbFields.Add(New DBField(TableName, Fields.Account_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.Customized_Default, Nothing, Nothing, Nothing, "Determines if this cycle is for official or for unofficial accounts.", False, AccountTypeManager))
      m_DbFields.Add(New DBField(TableName, Fields.PeriodType.ToString, False, GetType(Byte), , , , , , "The period type of the billing cycle."))
      Return m_DbFields
    End Function
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' The GUID constraint is built through BuildConstraintArgs so that it can be placed in the
    ''' Billing file group.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      Dim Args As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
      Args.SetFieldsToIndex(New String() {Fn(Fields.GUID)})
      Args.FileGroup = "Billing"
      CreateUNIQUEConstraint(Args)

      ' Sequence together with Account_Type is unique, so each account type has at most one cycle
      ' per sequence number.
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Sequence), Fn(Fields.Account_Type)})
    End Sub


    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' No foreign Keys for this table
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      '''''' Controlled in Create table constraints
    End Sub
#End Region

    ''' <summary>
    ''' Adds a foreign key from the given column of another table to this table's GUID column,
    ''' creating a temporary instance only to get the names. The billing report sections call it
    ''' with Rule.None for both rules.
    ''' </summary>
    Friend Shared Sub RelateToBillingCyclePlan(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_BCPGUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
      Dim oBillingCyclePlan As New BillingCyclePlan
      CreateForeignKey(p_dsNew, p_TableToRelate, oBillingCyclePlan.TableName, p_BCPGUIDFieldToRelate, oBillingCyclePlan.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

#Region "Public Read Properties"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim r As String = WhichField.ToString
        If IncludeTableInName Then r = TableName & "." & r
        Return r
      End Get
    End Property

    ''' <summary>
    ''' Example: SQLJoin(Fields.Sequence, " = ", "1") yields the table-qualified Sequence name
    ''' followed by " = 1". No spacing or quoting is added, so the caller must supply both.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return ""
      End Get
    End Property
#End Region

#Region "Fields"

#Region "Constant Fields"
#End Region

    'DB Fields
    Public Enum Fields
      GUID
      Sequence
      From_Date
      To_Date
      Billing_Date
      Due_Date
      Account_Type
      PeriodType
    End Enum

#End Region

    ''' <summary>
    ''' Builds a relationship to this table's GUID column shown under the given display name;
    ''' BaseBillingReportConfigurationSection uses it for IncludeForBillingCycleGUID.
    ''' </summary>
    Friend Shared Function GUIDRelationship(ByVal customFieldName As String) As DBField.SchemaRelationship
      Dim x As New BillingCyclePlan
      Dim r As New DBField.SchemaRelationship(x, BillingCyclePlan.Fields.GUID.ToString, New String() {String.Empty}) With {.CustomTranslatedFieldName = customFieldName}
      Return r
    End Function

    ''' <summary>
    ''' Dropdown of billing cycles limited to the account type found in the caller's model state.
    ''' </summary>
    Public Class DropdownManagerBillCyclePlanByAccountType
      Inherits DropdownManagerSchemaClass

      ''' <summary>
      ''' Model state key the caller must fill with the account type; it equals BillingAccount's
      ''' Account_Type column name.
      ''' </summary>
      Public Shared ReadOnly Property ModelKeyAccountType As String
        Get
          Return BillingAccount.Fields.Account_Type.ToString
        End Get
      End Property
      ''' <summary>
      ''' Marks this manager as having a custom dropdown, so its rows come from CustomDropdown.
      ''' </summary>
      Public Sub New()
        MyBase.m_hasCustomDropdown = True
      End Sub

      Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
        ' Throws ApplicationException when the model state lacks the account type key.
        If Not dropArgs.ModelState.HashTable.Contains(ModelKeyAccountType) Then
          Throw New ApplicationException("ModelState does not contain the expected key, " & ModelKeyAccountType)
        End If
        Dim account_Type As BillingAccount.Account_Type = dropArgs.ModelState.HashTable(ModelKeyAccountType)
        ' Loads the cycle plan for only that account type.
        Dim BillCycleLoader As New Global.Unique.CAIRS.Common.Helpers.DAOCore.Billing.CyclePlanLoader(account_Type)
        Dim billCycPlan As Global.Unique.CAIRS.Common.Helpers.Utility.Billing.BillingCyclePlan = BillCycleLoader.Load
        ' Sorting by Sequence orders the dropdown by cycle number. Add throws on a duplicate
        ' Sequence, which the Sequence and Account_Type unique constraint excludes within one
        ' account type.
        Dim DictByCycleNumber As New SortedDictionary(Of Byte, Global.Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan.FieldValueClass)
        For Each cycle As Global.Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan.FieldValueClass In billCycPlan.LstPlan
          DictByCycleNumber.Add(cycle.Sequence, cycle)
        Next
        ' The dropdown table is named after the column being edited, and each row holds a cycle
        ' GUID with its display text.
        Dim td As New Utility.DropdownTableStandard(Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName))
        Dim DtTarget As DataTable = Helpers.Utility.GetDataTableFromSchema(td, False, False)
        For Each kvpItem As KeyValuePair(Of Byte, Global.Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan.FieldValueClass) In DictByCycleNumber
          td.AddToTable(DtTarget, kvpItem.Value.GUID, kvpItem.Value.DropDownText)
        Next

        ' An account type with no cycles yields an empty table.
        Return DtTarget

      End Function
    End Class

  End Class
End Namespace
