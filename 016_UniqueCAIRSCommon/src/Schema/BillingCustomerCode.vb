' Describes the billing customer code table to the schema framework: the Fields enum names its
' columns, and GetFields builds their definitions with type, size, default and help text. DBFields
' caches that list on first read. Fn turns an enum member into a column name, optionally prefixed
' with the table name, and the constraint, meta property and relationship members all use it, so
' column names come from one place. GetChanges reports a dropped column for schema updates. The
' shared helpers RelateToGUID and GUIDRelationship let other tables point at this table's GUID
' column.
Option Strict On
Option Explicit On

Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Data
Imports Unique.CoreBase.clsCBDataListDB.Dropdown
Imports Unique.Cairs.APIBase
Imports Unique.Utilities.ADOMod

Namespace Schema
  Partial Public Class BillingCustomerCode

    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Each member's name is used verbatim as the column name through ToString, so renaming a
    ''' member renames the column; GetFields, Fn and DBFieldItem all depend on that.
    ''' </summary>
    Public Enum Fields

      GUID
      Customer_Code
      Customer_Name
      Allow_Call_Charge_Selection
      Allow_One_Time_Charge_Selection
      Allow_Recurring_Charge_Selection
      Primary_Contact_Number
      Email_Address
      Close_Date
      Customer_Code_Miscellaneous_1
      Customer_Code_Miscellaneous_2
      Customer_Code_Miscellaneous_3
      Customer_Code_Miscellaneous_4
      Customer_Code_Miscellaneous_5
      Customer_Code_Miscellaneous_6
      Customer_Code_Miscellaneous_7
      Customer_Code_Miscellaneous_8
      Customer_Code_Miscellaneous_9
      Customer_Code_Miscellaneous_10
      Customer_Code_Miscellaneous_11
      Customer_Code_Miscellaneous_12
      Customer_Code_Miscellaneous_13
      Customer_Code_Miscellaneous_14
      Customer_Code_Miscellaneous_15
      Customer_Code_Date_1
      Customer_Code_Date_2
      Customer_Code_Date_3
      Customer_Code_Date_4
      Customer_Code_Date_5

    End Enum
#Region "Table Definition"

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        ' The TblName constant is used here, so instance members and the shared helpers, which
        ' build a temporary instance, resolve the same table name.
        Return TblName
      End Get
    End Property

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

      Dim props As New MetaSchemaProperties

      props.ActionClass.Add("BillingAccount")
      'Determine assigned to displays
      props.ActionClass.Add(TableName)

      ' The instance is created only to read the view's name and its GUID column name, which
      ' become a custom relationship from the expected charge summary view back to this table.
      Dim sum As New View.CustomerCodeExpectedChargeSummary

      props.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(sum.ViewName, sum.Fn(View.CustomerCodeExpectedChargeSummary.Fields.GUID), TableName))

      ' Customer_Code is the primary display field, and CreateTableConstraints makes it unique, so
      ' it identifies a single record.
      props.PrimaryDisplayFieldList.Add(Fn(Fields.Customer_Code))

      Return props

    End Function

    ''' <summary>
    ''' Builds a fresh collection on every call and also stores it in m_DbFields, so callers should
    ''' go through DBFields, which calls this only while that cache is empty. The third argument is
    ''' True only for GUID, Customer_Code and the three Allow flags. String columns carry a maximum
    ''' length and an empty-string default, and the three selection flags default to False.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' GUID passes no size, default or description, so those are left to whatever DBField uses
      ' when they are omitted.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , , , , , ))

      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code.ToString, True, GetType(String), 60, DbFieldDefault.EmptyString, , , , _
                        "A code number to identify a customer that is responsible for managing accounts."))

      m_DbFields.Add(New DBField(TableName, Fields.Customer_Name.ToString, False, GetType(String), 100, DbFieldDefault.EmptyString, , , , _
                        "The name of the person managing this customer code."))

      ' The three Allow flags are separate columns, so one code can be marked for call, one-time
      ' and recurring charges at once, or for none of them.
      m_DbFields.Add(New DBField(TableName, Fields.Allow_Call_Charge_Selection.ToString, True, GetType(Boolean), , DbFieldDefault.False, , , , _
          "Determines whether or not this customer code should be used for call charges"))

      m_DbFields.Add(New DBField(TableName, Fields.Allow_One_Time_Charge_Selection.ToString, True, GetType(Boolean), , DbFieldDefault.False, , , , _
        "Determines whether or not this customer code should be used for one-time charges."))

      m_DbFields.Add(New DBField(TableName, Fields.Allow_Recurring_Charge_Selection.ToString, True, GetType(Boolean), , DbFieldDefault.False, , , , _
        "Determines whether or not this customer code should be used for recurring charges."))

      m_DbFields.Add(New DBField(TableName, Fields.Primary_Contact_Number.ToString, False, GetType(String), 25, DbFieldDefault.EmptyString, , , , _
         "The primary phone number of the person managing this customer code."))

      m_DbFields.Add(New DBField(TableName, Fields.Email_Address.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
              "The email address of the person managing this customer code."))

      m_DbFields.Add(New DBField(TableName, Fields.Close_Date.ToString, False, GetType(DateTime), , DbFieldDefault.EmptyString, , , , _
           "If a customer code is closed, it will no longer be available in some dropdowns.  Billing will not be affected by this date, although the date will be used to set the close date for all related account associations, which will affect billing."))

      ' The fifteen miscellaneous text columns share one shape: 255 characters, third argument
      ' False, empty default. Adding another one needs both a new enum member and a line here.
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_1.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_2.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_3.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_4.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_5.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_6.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_7.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_8.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_9.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_10.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_11.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_12.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_13.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_14.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Miscellaneous_15.ToString, False, GetType(String), 255, DbFieldDefault.EmptyString, , , , _
          "Extra field for other general information about the customer code."))

      ' The five extra date columns follow the same pattern, with DateTime type and no size.
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Date_1.ToString, False, GetType(DateTime), , DbFieldDefault.EmptyString, , , , _
         "Extra date field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Date_2.ToString, False, GetType(DateTime), , DbFieldDefault.EmptyString, , , , _
          "Extra date field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Date_3.ToString, False, GetType(DateTime), , DbFieldDefault.EmptyString, , , , _
          "Extra date field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Date_4.ToString, False, GetType(DateTime), , DbFieldDefault.EmptyString, , , , _
          "Extra date field for other general information about the customer code."))
      m_DbFields.Add(New DBField(TableName, Fields.Customer_Code_Date_5.ToString, False, GetType(DateTime), , DbFieldDefault.EmptyString, , , , _
          "Extra date field for other general information about the customer code."))

      Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the column list on first read and reuses it afterwards; nothing here clears the
    ''' cache, so the column list is fixed for the life of the instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Expects the DataSet to already hold a table named TableName. GUID and Customer_Code are made
    ''' unique separately, so two rows with the same code are rejected even when their GUIDs differ.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      Dim dtNew As DataTable = dsNew.Tables(TableName)

      CreateUNIQUEConstraint(dtNew, Fn(Fields.GUID))
      CreateUNIQUEConstraint(dtNew, Fn(Fields.Customer_Code))

    End Sub

    ''' <summary>
    ''' No foreign keys are declared from this table; other tables link to it through RelateToGUID.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        ' Looks up by the enum member's name, so DBFieldItem(Fields.Email_Address) returns the
        ' same DBField as DBFields("Email_Address") and builds the list first if it is still
        ' empty.
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Example: Fn(Fields.Close_Date) gives "Close_Date", and Fn(Fields.Close_Date, True) gives
        ' the table name followed by ".Close_Date".
        Fn = WhichField.ToString

        If IncludeTableInName = True Then
          Fn = TableName & "." & Fn
        End If
      End Get
    End Property

#End Region

    Public ReadOnly Property Description() As String
      Get
        Return "Customer Codes are associated to many billed assignments (which represent phone numbers and are associated with billing information) and allow the user to update all related accounts as a group."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      ' Lists SiteGUID as a deleted column with its deprecation date, so the schema change process
      ' can remove it; the list holds only that one entry.
      Dim changes As New List(Of Utility.ChangeSchemaItem)
      Dim deprecatedDate As DateTime = New DateTime(2021, 2, 18)

      changes.Add(Utility.ChangeSchemaItem.DeletedField("SiteGUID", deprecatedDate))

      Return changes
    End Function


    ''' <summary>
    ''' Relates this table to another table that has a field equal to the customer code GUID.  Does not add a foreign key.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
      ' A temporary instance supplies this table's name and GUID column. With the default
      ' Rule.None for both rules, deleting or updating a customer code changes no related rows
      ' unless the caller passes other rules.
      Dim t As New BillingCustomerCode
      CreateForeignKey(p_dsNew, p_TableToRelate, t.TableName, p_GUIDFieldToRelate, t.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Returns a properly configured relationship definition (not need to set from and to table and to field.)
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim t As New BillingCustomerCode
      ' The relationship targets the GUID column and passes Customer_Code and Customer_Name as its
      ' accompanying column list.
      Return New DBField.SchemaRelationship(t, Fields.GUID.ToString, New String() {Fields.Customer_Code.ToString, Fields.Customer_Name.ToString})
    End Function

  End Class
End Namespace
