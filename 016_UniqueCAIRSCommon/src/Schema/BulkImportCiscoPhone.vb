' Defines the database schema for bulk-import rows that each describe one phone set to create: its
' import status and notes, template, directory number, MAC address, device name, button, ownership
' and billing references, and links back to its project, file and resulting records. Column names
' come from the Fields enum through Fn, and every schema method uses those names. DBFields builds
' the column list once on first use, and BulkImportBase_Location adds its own columns, foreign
' keys and indexes into the same table. GetChanges maps older column names onto current Fields
' names, and GetMetaProperties declares relationships that have no database constraint.
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.Meta.DBSchema

Namespace Schema
  Partial Public Class BulkImportCiscoPhone
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema
    Implements IClsAccountUserSchema

    ''' <summary>
    ''' Each entry pairs a former column name with a current Fields name. ImportedRecordGUID, for
    ''' example, was formerly StandardSetGUID. Renaming an enum member renames its column, so a new
    ''' entry is needed here.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim L As New List(Of Utility.ChangeSchemaItem)
      L.Add(Utility.ChangeSchemaItem.RenamedField("StandardSetImportFileGUID", Fields.BulkImportFileGUID.ToString, #6/28/2021#))
      L.Add(Utility.ChangeSchemaItem.RenamedField("StandardSetImportProjectGUID", Fields.BulkImportProjectGUID.ToString, #6/28/2021#))
      L.Add(Utility.ChangeSchemaItem.RenamedField("StandardSetGUID", Fields.ImportedRecordGUID.ToString, #7/1/2021#))

      Return L
    End Function
    ''' <summary>
    ''' The three custom relationships cover SystemDataChangeGUID, ImportedRecordGUID and
    ''' BulkImportFileGUID. None of these columns gets a constraint in CreateForeignKeyConstraints,
    ''' so these links exist only as metadata.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim P As New Unique.Meta.DBSchema.MetaSchemaProperties
      P.ActionClass.Add("BulkImportProject")
      P.ActionClass.Add("BulkImportFile")

      P.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.SystemDataChangeGUID), "SystemDataChange"))
      P.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.ImportedRecordGUID), "StandardSetDevice"))
      P.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.BulkImportFileGUID), "BulkImportFile"))


      Return P
    End Function

    ''' <summary>
    ''' TblName is used as-is. Every constraint, index and qualified field name in this class is
    ''' built from this value.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property
    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Both assigns m_DbFields and returns it, so calling it directly throws away any earlier
    ''' collection. Through DBFields it runs only once. The third DBField argument is True only for
    ''' GUID, Import_Status and BulkImportProjectGUID.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection ' Define table fields
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      ' The dropdown lists the values of the ImportStatus enum on the import-file type, so this
      ' Byte holds one of those enum values.
      m_DbFields.Add(New DBField(TableName, Fields.Import_Status.ToString, True, GetType(Byte), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Provides information about the import status of the current record.", Nothing, New DBField.DropdownManagerClass(GetType(DTO.Table.BulkImportFile.ImportStatus))))
      m_DbFields.Add(New DBField(TableName, Fields.Import_Process_Notes.ToString, False, GetType(String), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Notes related to the import of this record, including failure details, if any."))
      m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Reference to the Standard Set Template.  If not specified, the template for the project will be used."))
      m_DbFields.Add(New DBField(TableName, Fields.Standard_Directory_Number.ToString, False, GetType(String), 255, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "The standard directory number to assign to the specified button of the imported standard set for this import record.  The number plan listing related to the standard directory number will be assigned to the specified button on the CALTETIX Station, if there is a number plan listing associated with the standard directory number provided."))
      m_DbFields.Add(New DBField(TableName, Fields.MAC_Address.ToString, False, GetType(String), 128, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "The MAC Address to assign to the imported standard set for this import record."))
      m_DbFields.Add(New DBField(TableName, Fields.Cisco_Device_Name.ToString, False, GetType(String), 255, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Optional device name.  If not provided, the name will be set as the MAC Address with a prefix."))
      m_DbFields.Add(New DBField(TableName, Fields.Button_Number.ToString, False, GetType(Int16), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "An optional button number indicating which button the directory number should be assigned to.  If not provided, a button number of 1 is assumed."))
      m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, Site.GUIDRelationship(Nothing, False), Nothing, DBField.SqlAggregateType.[Default], "Reference to Site."))
      ' This dropdown class receives the schema instance, as the account dropdown below does.
      m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, OrgData.GUIDRelationship("Organization_Name"), Nothing, DBField.SqlAggregateType.[Default], "The organization related to the imported record.", p_dropdownClass:=New SetMain.DropdownOrganization(Me)))
      m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, SubscriberMain.GUIDRelationship(Nothing), Nothing, DBField.SqlAggregateType.[Default], "The subscriber related to the imported record."))
      ' The dropdown is given the organization, site and customer code column names. The
      ' relationship filter keeps only customer codes whose value equals the row's
      ' OrganizationGUID, so a code is picked within the chosen organization.
      m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, BillingCustomerCode.GUIDRelationship(), Nothing, DBField.SqlAggregateType.[Default], "The customer code reference related to the imported record.", False, New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True, New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.Equals, Fn(Fields.OrganizationGUID))))
      m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, BillingAccount.GUIDRelationship(True, Nothing), Nothing, DBField.SqlAggregateType.[Default], "The account related to the imported record.", p_dropdownClass:=New SetMain.DropdownAccountNumber(Me)))
      m_DbFields.Add(New DBField(TableName, Fields.Billing_Start_Date.ToString, False, GetType(Date), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "The date that the customer code or account starts being billed for charges related to the billed assignment."))
      m_DbFields.Add(New DBField(TableName, Fields.Billing_End_Date.ToString, False, GetType(Date), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "The date that the customer code or account stops being billed for charges related to the billed assignment."))

      ' The location helper adds its columns between the billing dates and the import reference
      ' columns. It is handed the SiteGUID column name for its own use.
      Dim bulkBaseLocation As New BulkImportBase_Location
      bulkBaseLocation.AddDbFields(m_DbFields, TableName, Fn(Fields.SiteGUID))

      m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Reference to the bulk import project."))
      m_DbFields.Add(New DBField(TableName, Fields.BulkImportFileGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Optional reference to the import file that includes this record, if this data was imported from a file."))
      m_DbFields.Add(New DBField(TableName, Fields.ImportedRecordGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Reference to the standard set record that was created, if this record was imported successfully."))
      m_DbFields.Add(New DBField(TableName, Fields.ConfiguredSetGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Reference to the configured set record that this import record was created from.  Null if this record was not created from a Configured Set.  All data associated with the configured set will be transferred to the new standard set record."))
      m_DbFields.Add(New DBField(TableName, Fields.SystemDataChangeGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.[Default], "Reference to the data change record that was created, if this record was imported successfully.  The data change reference can be used by the system to determine if the imported set was also provisioned in the switch."))
      Return m_DbFields
    End Function
    ''' <summary>
    ''' Builds the column list lazily on first access and returns the cached collection afterwards.
    ''' DBFieldItem and other callers share that same collection.
    ''' </summary>
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields
      End Get
    End Property
    ''' <summary>
    ''' Specify unique keys.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Only the GUID column is unique. No other column or combination, including directory number
      ' within a project, is protected against duplicates.
      ADOmod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub
    ''' <summary>
    ''' The template, customer code, organization, account and subscriber references use SetNull, so
    ''' the import row stays with that column cleared. The project reference cascades on both rules,
    ''' so project changes carry through to its import rows. The site reference uses None for both.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      StandardSetTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateGUID), Rule.SetNull, Rule.None)
      BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)
      Site.RelateToSiteGuid(dsNew, TableName, Fn(BulkImportCiscoPhone.Fields.SiteGUID), Rule.None, Rule.None)
      ' Uses a new helper instance, as GetFields and CreateIndexes do. The helper must add keys
      ' for the same columns it added in GetFields, or its relations will not find them.
      Call New BulkImportBase_Location().CreateForeignKeyConstraints(dsNew, TableName)
      BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.SetNull, Rule.SetNull)
      OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Rule.SetNull, Rule.SetNull)
      BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID), Rule.SetNull, Rule.SetNull)
      SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.SetNull, Rule.SetNull)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ADOmod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ImportedRecordGUID))
      ADOmod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SystemDataChangeGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BulkImportProjectGUID))
      ' This composite index leads with the directory number, then the project. It speeds lookups
      ' of a number within one project but does not enforce uniqueness.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Standard_Directory_Number), Fn(Fields.BulkImportProjectGUID))
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))

      Dim bulkBaseLocation As New BulkImportBase_Location
      ' Runs after the local indexes and before the ownership indexes, so the helper's indexes sit
      ' in the middle of this table's index list.
      bulkBaseLocation.CreateIndexes(dsNew, TableName)

      ADOmod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID))
      ADOmod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
      ADOmod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.AccountGUID))
      ADOmod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SubscriberGUID))

    End Sub
#Region "Helper Routines"
    ''' <summary>
    ''' Looks up a column definition by the enum member's name, for example Me(Fields.MAC_Address).
    ''' It triggers the lazy build in DBFields if needed.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields.Item(WhichField.ToString)
      End Get
    End Property
    ''' <summary>
    ''' Returns the enum member name as the column name. With IncludeTableInName set, it prefixes
    ''' the table name and a dot, so Fn(Fields.SiteGUID, True) gives TableName &amp; ".SiteGUID".
    ''' Otherwise the function's own variable holds the bare name as the result.
    ''' </summary>
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        Fn = WhichField.ToString
        If IncludeTableInName Then
          Return TableName & "." & Fn
        End If
      End Get
    End Property
    ReadOnly Property Description As String
      Get
        Return "Enter table description"
      End Get
    End Property
    ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Forwards to TableName. TableName already implements IClsDataDefinition.TableOrViewName, so
    ''' this property exists under a different name to satisfy IClsAccountUserSchema.
    ''' </summary>
    ReadOnly Property TableName1 As String Implements IClsAccountUserSchema.TableName
      Get
        Return TableName
      End Get
    End Property

    ''' <summary>
    ''' Maps the interface's billing account name onto this table's column, returning "AccountGUID".
    ''' The organization, site and subscriber properties below work the same way.
    ''' </summary>
    ReadOnly Property FnBillingAccountGUID As String Implements IClsAccountUserSchema.FnBillingAccountGUID
      Get
        Return Fn(Fields.AccountGUID)
      End Get
    End Property

    ReadOnly Property FnOrganizationGUID As String Implements IClsAccountUserSchema.FnOrganizationGUID
      Get
        Return Fn(Fields.OrganizationGUID)
      End Get
    End Property

    ReadOnly Property FnSiteGUID As String Implements IClsAccountUserSchema.FnSiteGUID
      Get
        Return Fn(Fields.SiteGUID)
      End Get
    End Property

    ReadOnly Property FnSubscriberGUID As String Implements IClsAccountUserSchema.FnSubscriberGUID
      Get
        Return Fn(Fields.SubscriberGUID)
      End Get
    End Property
#End Region


      ''' <summary>
      ''' Each member's ToString value is used directly as its database column name.
      ''' </summary>
      Public Enum Fields
          BulkImportFileGUID
          BulkImportProjectGUID
          ImportedRecordGUID
          SystemDataChangeGUID
          GUID
          Import_Status
          Import_Process_Notes
          StandardSetTemplateGUID
          Standard_Directory_Number
          MAC_Address
          Cisco_Device_Name
          Button_Number
          SiteGUID
          OrganizationGUID
          SubscriberGUID
          CustomerCodeGUID
          AccountGUID
          Billing_Start_Date
          Billing_End_Date
          ConfiguredSetGUID
      End Enum
  End Class
End Namespace
