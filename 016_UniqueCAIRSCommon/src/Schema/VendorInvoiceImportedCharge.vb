' Defines the schema of a table holding charges imported from vendor invoice files: its columns
' with their types, sizes, defaults and descriptions, plus the unique, foreign-key and index
' constraints applied to a DataSet. Every column name is a Fields enum member turned into text
' with ToString, so the enum, the DBField list, the rename list and the constraint code must all
' agree. The field collection is built on the first read of DBFields and cached in m_DbFields, and
' the indexer and constraint methods read it through DBFields or Fn. GetChanges maps former column
' names to current ones, and GetMetaProperties registers action classes and a custom link to
' BilledAssignment.
Imports Unique.Utilities
Namespace Schema
Partial Public Class VendorInvoiceImportedCharge
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call. The custom relationship links
    ''' Item_Number_or_Name here to the column of the same name in BilledAssignment as a
    ''' single-column key, declared only in metadata rather than through
    ''' CreateForeignKeyConstraints.
    ''' </summary>
    Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim mp As New Meta.DBSchema.MetaSchemaProperties
        mp.ActionClass.Add("BillingAccount")
        mp.ActionClass.Add("VendorInvoice")
        mp.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(TblName,Fields.Item_Number_or_Name.ToString,"BilledAssignment",BilledAssignment.Fields.Item_Number_or_Name.ToString))

        Return mp
    End Function

    ''' <summary>
    ''' Returns a new list on each call. Each entry pairs a former column name with the current
    ''' name, taken from the enum's ToString, plus a DateSerial value. Renaming an enum member
    ''' therefore changes the target name here as well.
    ''' </summary>
    Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim li As New List(Of Utility.ChangeSchemaItem)
        li.Add(Utility.ChangeSchemaItem.RenamedField("BillingPeriodGUID",Fields.BillingRunGUID.ToString, DateSerial(2016,11,8)))
        ' The former name maps onto Item_Number_or_Name, the required 100-character column that
        ' the BilledAssignment relationship in GetMetaProperties also uses.
        li.Add(Utility.ChangeSchemaItem.RenamedField("Directory_Number",Fields.Item_Number_or_Name.ToString, DateSerial(2017,9,29)))
        ' This line and the nine after it follow one pattern: Vendor_Call_Charge_Miscellaneous_N
        ' becomes Vendor_Charge_Miscellaneous_N for N from 1 to 10.
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_1",Fields.Vendor_Charge_Miscellaneous_1.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_2",Fields.Vendor_Charge_Miscellaneous_2.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_3",Fields.Vendor_Charge_Miscellaneous_3.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_4",Fields.Vendor_Charge_Miscellaneous_4.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_5",Fields.Vendor_Charge_Miscellaneous_5.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_6",Fields.Vendor_Charge_Miscellaneous_6.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_7",Fields.Vendor_Charge_Miscellaneous_7.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_8",Fields.Vendor_Charge_Miscellaneous_8.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_9",Fields.Vendor_Charge_Miscellaneous_9.ToString, DateSerial(2018,4,5)))
        li.Add(Utility.ChangeSchemaItem.RenamedField("Vendor_Call_Charge_Miscellaneous_10",Fields.Vendor_Charge_Miscellaneous_10.ToString, DateSerial(2018,4,5)))
        Return li
    End Function

    ''' <summary>
    ''' TblName is the single table name used by every DBField, constraint call and Fn(..., True).
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Assigns the new collection to m_DbFields as well as returning it, so a call replaces any
    ''' cached collection. The positional arguments are table, column, a Boolean, type, an optional
    ''' string length, a default, and a description. The Boolean is True only for GUID,
    ''' VendorImportFileGUID, Item_Number_or_Name, Cost and ChargeType. BillingRunGUID, described as
    ''' null until billed, passes False.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        ' Relies on constructor defaults for default value and description. This is the column
        ' that CreateTableConstraints makes unique.
        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.VendorImportFileGUID.ToString, True, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Relates to the invoice file that this charge was imported from.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.BillingRunGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Relates to the billing run that this charge was billed in.  This value is null if the charge has not been billed.") )
        ' A string of at most 100 characters. Its description says billing cannot connect
        ' accounting information to the row without it.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Item_Number_or_Name.ToString, True, GetType(String), 100, DbFieldDefault.ZeroInit, , , , "The name or number of the item that is responsible for the imported charge.  This information must be provided to connect accounting information to this record for billing purposes.") )
        ' Stored as a Byte. Its dropdown lists the BilledAssignment.ItemType enum, and its default
        ' is Unknown instead of the ZeroInit used by most columns.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Item_Type.ToString, False, GetType(Byte), , DbFieldDefault.Unknown, , , , "The type of item that is responsible for the imported charge.") With {.DropdownManager = New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.BilledAssignment.ItemType))} )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Commercial_Number.ToString, False, GetType(String), 40, DbFieldDefault.ZeroInit, , , , "Related commercial number, if any.  This is defined in the number plan.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Call_Type.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "The call type from the import file.  This field is matched to a cairs.net call type record if the name exists in the UCE_CallTypes table and is used to determine the type of service.  If there is no call type specfied in the import file, the default call type from the template will be used if it is provided.") )
        ' Cost and Foreign_Currency_Cost are both Decimal. CurrencyExchangeRateDetailGUID is the
        ' column described as recording the conversion between them.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Cost.ToString, True, GetType(Decimal), , DbFieldDefault.ZeroInit, , , , "The total cost in the system-defined currency.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Foreign_Currency_Cost.ToString, False, GetType(Decimal), , DbFieldDefault.ZeroInit, , , , "The total cost in the foreign currency related to the invoice.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Tariff.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "The name for the taxes or duty to be paid as it relates to this charge. This could also be a calling plan that relates to this charge.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Charge_Date_and_Time.ToString, False, GetType(Date), , DbFieldDefault.ZeroInit, , , , "Provides the Date and Time of the Charge selected.") )
        ' The only column added here with the LeaveDbNowInsert default. Its dropdown lists the
        ' BilledAssignmentAccounts.ChargeType enum.
        m_DbFields.Add(New DBField(Me.TableName, Fields.ChargeType.ToString, True, GetType(Byte), , DbFieldDefault.LeaveDbNowInsert, , , , "Charge Type for imported charges") With {.DropdownManager = New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType))} )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Order_Number.ToString, False, GetType(String), 45, DbFieldDefault.ZeroInit, , , , "Identifies the order number.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Equipment_Name.ToString, False, GetType(String), 60, DbFieldDefault.ZeroInit, , , , "Identifies the equipment name.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Equipment_Name.ToString, False, GetType(String), 200, DbFieldDefault.ZeroInit, , , , "Identifies the vendor equipment name.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Quantity.ToString, False, GetType(Decimal), , DbFieldDefault.ZeroInit, , , , "Identifies the quantity") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Identifies the Site associated with the Billing Account Code.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Identifies the subscriber.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Identifies the Organization.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Relates to the customer code") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.BillingAccountGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Identifies the account.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.BillingFundedProgramGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Identifies the funded program.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.FundedAccountAssocGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "Identifies the account associated to the funded program.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.CurrencyExchangeRateDetailGUID.ToString, False, GetType(Guid), , DbFieldDefault.ZeroInit, , , , "If the cost is a foreign currency, this is the foreign currency conversion that was used.") )
        ' Ten identical 255-character string columns follow. They are the rename targets listed in
        ' GetChanges, and adding another one needs both an enum member and an Add call here.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_1.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_2.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_3.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_4.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_5.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_6.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_7.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_8.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_9.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_10.ToString, False, GetType(String), 255, DbFieldDefault.ZeroInit, , , , "Extra information related to the call record.") )
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Stays Nothing until the first read of DBFields, or until GetFields is called directly.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Only the first read builds the collection. Later reads return the same instance, so
            ' changes made to it persist for this schema object.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' dsNew must already contain a table named TableName. The DataSet's name indexer returns
    ''' Nothing when no such table exists.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
    End Sub

    ''' <summary>
    ''' Each link is created through the referenced table's class. The billing run link passes
    ''' SetNull for both rules, so changes to a billing run clear BillingRunGUID here, which fits
    ''' that column's False flag. The import file and funded-account links pass None for both rules.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        BillingPeriodRun.RelateToGUID(dsNew, Me.TableName, Fn(Fields.BillingRunGUID), Data.Rule.SetNull, Data.Rule.SetNull)
        VendorInvoiceImportFile.RelateToGuid(dsNew, Me.TableName, Fn(Fields.VendorImportFileGUID), Data.Rule.None, Data.Rule.None)
        BillingFundedProgramAccountAssoc.RelateToGUID(dsNew, Me.TableName, Fn(Fields.FundedAccountAssocGUID), Data.Rule.None, Data.Rule.None)
    End Sub

    ''' <summary>
    ''' Both indexed columns are lookup keys that many rows can share. For example, every charge
    ''' imported from one file carries the same VendorImportFileGUID, so neither index can be
    ''' unique.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.BillingRunGUID))
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.VendorImportFileGUID))
    End Sub

    ''' <summary>
    ''' Looks up the field by the enum member's name and builds the cached collection on first use
    ''' through DBFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns its result by assigning to the property name. For example, Fn(Fields.Cost) yields
    ''' "Cost", and Fn(Fields.Cost, True) yields the table name followed by ".Cost".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName = True Then Fn = Me.TableName & "." & Fn
        End Get
    End Property

    ''' <summary>
    ''' A fixed text that does not implement any of the three interfaces.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "Tracks sub-totalled vendor billing data that is billed by number to a call account."
        End Get
    End Property

    ''' <summary>
    ''' Constant True. It is not part of any implemented interface.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Members are used only by name, through ToString, so their order and numeric values do not
    ''' affect the schema. Renaming a member renames the column, and GetChanges holds the old-to-new
    ''' name mappings. Every member except VendorImportChargeGUID has a DBField added in GetFields.
    ''' </summary>
    Public Enum Fields
        Item_Number_or_Name
        BillingRunGUID
        Vendor_Charge_Miscellaneous_1
        Vendor_Charge_Miscellaneous_2
        Vendor_Charge_Miscellaneous_3
        Vendor_Charge_Miscellaneous_4
        Vendor_Charge_Miscellaneous_5
        Vendor_Charge_Miscellaneous_6
        Vendor_Charge_Miscellaneous_7
        Vendor_Charge_Miscellaneous_8
        Vendor_Charge_Miscellaneous_9
        Vendor_Charge_Miscellaneous_10
        GUID
        VendorImportFileGUID
        Item_Type
        Commercial_Number
        Call_Type
        Cost
        Foreign_Currency_Cost
        Tariff
        Charge_Date_and_Time
        ChargeType
        Order_Number
        Equipment_Name
        Vendor_Equipment_Name
        Quantity
        SiteGUID
        SubscriberGUID
        OrganizationGUID
        CustomerCodeGUID
        BillingAccountGUID
        BillingFundedProgramGUID
        FundedAccountAssocGUID
        CurrencyExchangeRateDetailGUID
        VendorImportChargeGUID
    End Enum
End Class
End Namespace
