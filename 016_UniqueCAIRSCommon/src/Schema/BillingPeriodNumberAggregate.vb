' Defines the schema of a table of per-period charge sub-totals: its column list, a unique key on
' GUID, a link to the billing period run, and a custom relationship to billed assignments. Callers
' reach the columns through DBFields, which builds the collection on first use and then keeps it.
' The indexer and Fn both resolve a column by the text of a Fields enum member. The constraint
' methods each look up the table named TableName in the DataSet they receive, so the caller must
' add that table first.
Imports Unique.DTO.Table
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
  'BillingPeriodNumberAggregate
Partial Public Class BillingPeriodNumberAggregate
  Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

  ''' <summary>
  ''' Holds instances of the related schemas so GetFields can copy their column lengths. GetFields
  ''' creates a new instance on each call.
  ''' </summary>
  Private Class RelatedSchema
    Friend Org As New OrgData
    Friend Vendor As New Vendor
    Friend CustomerCode As New BillingCustomerCode
  End Class

  ''' <summary>
  ''' Builds fresh metadata on each call: one action class and one custom relationship, with nothing
  ''' cached.
  ''' </summary>
  Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim XXX As New DBSchema.MetaSchemaProperties
    XXX.ActionClass.Add("BillingAccount")
    ' Ties Item_Number_or_Name to the column of the same name in BilledAssignment. This link
    ' exists only as metadata and is not a DataSet constraint in CreateForeignKeyConstraints.
    XXX.CustomRelationshipList.Add(DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.Item_Number_or_Name), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString))
    Return XXX
  End Function
  ''' <summary>
  ''' Records no schema changes and returns a new empty list on each call.
  ''' </summary>
  Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
    Dim XXX As New List(Of Utility.ChangeSchemaItem)
    Return XXX
  End Function
  Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return Me.TblName
    End Get
  End Property
  ''' <summary>
  ''' Assigns the new collection to m_DbFields before it adds anything, so a direct call also
  ''' replaces the cached set. Columns keep the order of the Add calls, not the order of the Fields
  ''' enum.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    Dim RS = New RelatedSchema
    m_DbFields = New DBFieldCollection
    m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
    m_DbFields.Add(New DBField(Me.TableName, Fields.BillingRunGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "Relates to the billing period that this sub-total is a part of."))
    ' Takes its length from BillingCustomerCode's Customer_Code column, so a longer code there
    ' lengthens this column as well.
    m_DbFields.Add(New DBField(Me.TableName, Fields.Customer_Code.ToString, False, GetType(String), RS.CustomerCode.DBFieldItem(BillingCustomerCode.Fields.Customer_Code).MaxLength, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "The customer code that manages the account that incurred these charges."))
    ' Text columns without a related source use fixed lengths (255 or 100). Non-string columns
    ' pass 0 as their length.
    m_DbFields.Add(New DBField(Me.TableName, Fields.Item_Number_or_Name.ToString, False, GetType(String), 255, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "Provides the Assignment Name."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.Invoice_Number.ToString, False, GetType(String), 255, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "Provides the Invoice Number."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.Invoice_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "Provides the Invoice Date."))
    ' Stored as a Byte. The dropdown maps each stored number to a member of
    ' BilledAssignment.ItemType.
    m_DbFields.Add(New DBField(Me.TableName, Fields.Item_Type.ToString, False, GetType(Byte), 0, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "Provides the Assignment Type.") With {
      .DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignment.ItemType))
    })
    m_DbFields.Add(New DBField(Me.TableName, Fields.Call_Type.ToString, False, GetType(String), 100, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "The call type associated with this call."))
    ' Reads the length through Vendor's default indexer, where the other related lookups call
    ' DBFieldItem explicitly. Both read MaxLength from the related column.
    m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Name.ToString, False, GetType(String), RS.Vendor(Vendor.Fields.Vendor_Name).MaxLength, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "The vendor that provided the equipment or services related to these charges."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.Organization_Name.ToString, False, GetType(String), RS.Org.DBFieldItem(OrgData.Fields.Organization_Name).MaxLength, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "The organization that incurred these charges."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Type.ToString, False, GetType(String), 255, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "The type of device that the charge relates to."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.Purchase_Tracking_Number.ToString, False, GetType(String), 255, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "The tracking number that relates to the purchase of the device."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.Tariff.ToString, False, GetType(String), 255, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "The name for the taxes or duty to be paid as it relates to this cell phone."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.Total_Amount.ToString, True, GetType(Decimal), 0, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "The total amount billed."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.Has_Detail.ToString, True, GetType(Boolean), 0, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               "Determines whether or not a summary item has call detail."))

    ' Nothing in this class puts a constraint on this GUID or the two after it. Only
    ' BillingRunGUID gets a relation in CreateForeignKeyConstraints.
    m_DbFields.Add(New DBField(Me.TableName, Fields.VendorGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               $"A historical reference to the related vendor.  The related record may not exist anymore."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               $"A historical reference to the related organization.  The related record may not exist anymore."))
    m_DbFields.Add(New DBField(Me.TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NewOrNonNulls, Nothing, Nothing, Nothing,
                               $"A historical reference to the related customer code.  The related record may not exist anymore."))

    Return m_DbFields
  End Function
  ''' <summary>
  ''' Builds the collection only while m_DbFields is Nothing. Later reads return the same instance.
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
  ''' Looks up the table by TableName in dsNew, so this table must already be in the DataSet before
  ''' this call.
  ''' </summary>
  Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    'Unique table constraints
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})
  End Sub
  ''' <summary>
  ''' Links BillingRunGUID to the billing period run through BillingPeriodRun.RelateToGUID, which
  ''' receives Rule.Cascade and Rule.None as its two rule arguments.
  ''' </summary>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    'Related table Billing Period Run
    BillingPeriodRun.RelateToGUID(dsNew, Me.TableName, Fn(Fields.BillingRunGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
  End Sub
  ''' <summary>
  ''' Creates no indexes. Callers can still call it along with the other IClsDatabaseSchema methods.
  ''' </summary>
  Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub
  ''' <summary>
  ''' Looks up a column by the enum member's text. For example, DBFieldItem(Fields.Tariff) fetches
  ''' the DBField keyed "Tariff".
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BillingPeriodNumberAggregate.Fields) As DBField
    Get
      Return Me.DBFields.Item(WhichField.ToString)
    End Get
  End Property
  ''' <summary>
  ''' Returns the column name taken from the enum. For example, Fn(Fields.Invoice_Number) gives
  ''' "Invoice_Number", and Fn(Fields.Invoice_Number, True) gives TableName followed by
  ''' ".Invoice_Number".
  ''' </summary>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Dim XXX As String
      XXX = WhichField.ToString
      If IncludeTableInName Then
        XXX = String.Format("{0}.{1}", Me.TableName, XXX)
      End If
      Return XXX
    End Get
  End Property
  Public ReadOnly Property Description() As String
    Get
      Return "Sub-Total of charges in a billing period"
    End Get
  End Property
  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property
    ''' <summary>
    ''' Every lookup turns a member into its column name with ToString, so renaming a member renames
    ''' the column. The name must also match the text used in GetFields for the indexer to find it.
    ''' </summary>
    Public Enum Fields
        Item_Number_or_Name
        GUID
        BillingRunGUID
        Customer_Code
        Invoice_Number
        Invoice_Date
        Item_Type
        Call_Type
        Vendor_Name
        Organization_Name
        Device_Type
        Purchase_Tracking_Number
        Tariff
        Total_Amount
        Has_Detail
        VendorGUID
        OrganizationGUID
        CustomerCodeGUID
        BillingPeriodNumberAggregateId
    End Enum
End Class

End Namespace
