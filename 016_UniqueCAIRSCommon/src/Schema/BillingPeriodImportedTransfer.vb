' Describes the table of imported charge records that are tied to a billing run and to an original
' summary charge. It covers the columns, indexes, a cascading foreign key to the billing run and a
' custom link to the imported-charges table. DBFields builds the column list once through
' GetFields, caches it in m_DbFields and serves it to the indexer. Fn turns the Fields enum into
' column names for constraints and relationships. The schema framework calls the three Create
' methods with a DataSet that already holds this table under TableName; CreateTableConstraints
' adds the clustered index and the GUID uniqueness, CreateForeignKeyConstraints the run link, and
' CreateIndexes the single-column lookups.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.ComponentModel

Namespace Schema
Partial Public Class BillingPeriodImportedTransfer
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Member names double as column names through ToString, and they are listed in the same order
    ''' in which GetFields adds the columns.
    ''' </summary>
    Public Enum Fields
        GUID
        BillingRunGUID
        OriginalChargeGUID
        Item_Number_or_Name
        Call_Type
        Cost
        Foreign_Currency_Cost
        Charge_Date_and_Time
        Called_Number
        Auth_Code
        Country
        State
        City
        Duration_In_Seconds
        Data_Usage_In_KB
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
    End Enum

    ''' <summary>
    ''' Besides the two action classes, registers a relationship that is not a real foreign key, so
    ''' the framework can join these records to imported charges.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim return_properties As New DBSchema.MetaSchemaProperties

        return_properties.ActionClass.Add("BillingAccount")
        return_properties.ActionClass.Add("VendorInvoice")

        ' Matches OriginalChargeGUID here to OriginalCallChargeGUID in the imported-charges table.
        ' That table is named by a string literal, so renaming it requires editing this text as
        ' well.
        return_properties.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Fn(Fields.OriginalChargeGUID), "BillingPeriodImportedCharges", BillingPeriodImportedCharges.Fields.OriginalCallChargeGUID.ToString))

        Return return_properties
    End Function

    ''' <summary>
    ''' Rebuilds m_DbFields from scratch and returns it; only DBFields calls it, and only when the
    ''' cache is empty.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' Five columns are required: GUID, BillingRunGUID, OriginalChargeGUID, Item_Number_or_Name
        ' and Cost. Every other column may be left empty.
        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, Type.GetType("System.Guid")))
        m_DbFields.Add(New DBField(Me.TableName, Fields.BillingRunGUID.ToString, True, Type.GetType("System.Guid"), , , , , , "Relates to the billing period that this record relates to when using the Dynamic Billing system."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.OriginalChargeGUID.ToString, True, Type.GetType("System.Guid"), , , , , , "The GUID of the original summary record to be used for billing.  If the charge is ever rebilled, this could be determined through this field because the GUID will match the rebilled records."))
        ' Strings with an explicit length are capped (100 here and for Call_Type, 40 for
        ' Called_Number); the other string columns pass no length.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Item_Number_or_Name.ToString, True, Type.GetType("System.String"), 100, , , , , "The number that is responsible for the imported charge.  This information must be provided to connect accounting information to this record for billing purposes."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Call_Type.ToString, False, Type.GetType("System.String"), 100, , , , , "The call type associated with this call."))
        ' Cost is a required Decimal, while Foreign_Currency_Cost is optional, so a record can be
        ' billed without a foreign amount.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Cost.ToString, True, Type.GetType("System.Decimal"), , , , , , "The local currency cost of this call."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Foreign_Currency_Cost.ToString, False, Type.GetType("System.Decimal"), , , , , , "The foreign currency cost of this call."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Charge_Date_and_Time.ToString, False, Type.GetType("System.DateTime"), , , , , , "Provides the Date and Time of the Charge selected."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Called_Number.ToString, False, Type.GetType("System.String"), 40, , , , , "The number that called or was called by the extension."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Auth_Code.ToString, False, Type.GetType("System.String"), , , , , , "The Auth Code that was used when this call was made."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Country.ToString, False, Type.GetType("System.String"), , , , , , "The country related to this call."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.State.ToString, False, Type.GetType("System.String"), , , , , , "The state related to this call."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.City.ToString, False, Type.GetType("System.String"), , , , , , "The city related to this call."))
        ' Duration is stored as a whole number of seconds (Int64), whereas data usage is a Double
        ' measured in KB.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Duration_In_Seconds.ToString, False, Type.GetType("System.Int64"), , , , , , "The call duration in seconds."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Data_Usage_In_KB.ToString, False, Type.GetType("System.Double"), , , , , , "The data usage for the call, rounded to KB (kilobytes)"))
        ' The ten miscellaneous columns are identical optional strings; adding another one means
        ' adding both an enum member and a matching line here.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_1.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_2.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_3.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_4.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_5.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_6.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_7.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_8.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_9.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Charge_Miscellaneous_10.ToString, False, Type.GetType("System.String"), , , , , , "Extra information related to the call record."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Same lazy cache pattern: the first access calls GetFields, and every later access reuses
    ''' that collection.
    ''' </summary>
    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Builds the clustered index first and then the unique constraint on GUID; both expect dsNew
    ''' to already contain a table named TableName.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        Dim indexArgs As New ADOMod.BuildIndexArgs()

        indexArgs.Table = dsNew.Tables(TableName)
        indexArgs.ClusterOption = ADOMod.ClusterType.Clustered
        ' The composite key orders rows by OriginalChargeGUID and then Item_Number_or_Name, so all
        ' rows for one original charge sit together.
        indexArgs.SetFieldsToIndex(New String() {Fn(Fields.OriginalChargeGUID), Fn(Fields.Item_Number_or_Name)})
        ' Places the clustered index in the filegroup named "Billing".
        indexArgs.FileGroup = "Billing"
        ADOMod.CreateIndexNonUnique(indexArgs)

        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' With Cascade for both rules, deleting a billing run removes its transfer rows, and
        ' changing the run's GUID updates BillingRunGUID here.
        BillingPeriodRun.RelateToGUID(dsNew, Me.TableName, Fn(Fields.BillingRunGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Single-column lookups on the run and on the original charge; OriginalChargeGUID also
        ' leads the clustered index built in CreateTableConstraints.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(BillingPeriodImportedTransfer.Fields.BillingRunGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(BillingPeriodImportedTransfer.Fields.OriginalChargeGUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Gives the bare column name, or TableName &amp; "." &amp; name when IncludeTableInName is
    ''' True; e.g. Fields.Cost with the default gives "Cost".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sValue As String = WhichField.ToString
            If IncludeTableInName Then
                sValue = TableName & "." & sValue
            End If

            Return sValue
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Manage call details from a template that used Summarize Data for Billing option. For records already billed and released or calls that have been rebilled because they were billed incorrectly."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
