' Defines the table that queues reassign requests. Each row holds a parameters string, a time
' stamp, the replacement charge type, site, subscriber, organization, billing account and billing
' dates, a status, and counts of processed and skipped records. Unlike the sibling schemas, Fn
' reads each column's PermName from DBFields, so any Fn call, including those in
' GetMetaProperties, first builds and caches the field collection through GetFields. The table
' gets a unique constraint on GUID but no foreign keys or indexes. The nested Status enum takes
' its values from ProcessStatus, which the Status column's dropdown also lists.
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Utility

Imports Unique.CAIRS.Common.Schema

Namespace Schema
  ''' <summary>
  ''' Holds requests to reassign assignment to a new account level.
  ''' </summary>
  Partial Public Class BilledAssignmentAccountsReassignRequest
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema


#Region " Table Definition Class "
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim ThisTable As New Unique.Meta.DBSchema.MetaSchemaProperties
      ThisTable.ActionClass.Add("BillingAccount")
      ThisTable.ActionClass.Add("BilledAssignmentAccount")
      ' Both Fn calls go through DBFields, so reading meta properties builds the field collection
      ' if it does not exist yet.
      ThisTable.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Reassign_Parameters))
      ThisTable.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Date_time))
      Return ThisTable
    End Function


    ''' <summary>
    ''' Two change entries: the UpdatedMainAccount column was deleted, and Records_Updated was
    ''' renamed to the Records_Processed enum name.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim lstReturn As New List(Of Utility.ChangeSchemaItem)
      lstReturn.Add(Utility.ChangeSchemaItem.DeletedField("UpdatedMainAccount", New Date(2012, 1, 8)))
      lstReturn.Add(Utility.ChangeSchemaItem.RenamedField("Records_Updated", Fields.Records_Processed.ToString, New Date(2012, 4, 20)))
      Return lstReturn
    End Function


    Public ReadOnly Overloads Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      ' GUID defaults to a new GUID and Date_time to GetDate; every other column passes
      ' DbFieldDefault.ZeroGuid.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGUID, , , , , , , , , ))
      m_DbFields.Add(New DBField(TableName, Fields.Reassign_Parameters.ToString, True, GetType(System.String), , DbFieldDefault.ZeroGuid, , , , "Parameters for assignments that need to be reassigned"))
      m_DbFields.Add(New DBField(TableName, Fields.Date_time.ToString, True, GetType(System.DateTime), , DbFieldDefault.GetDate, , , , "Date Time stamp of reassigned request."))
      ' NewChargeType and New_Billing_Start_Date pass True as the third constructor argument,
      ' while the other New columns pass False.
      Dim ChargeTypeDb As New DBField(TableName, Fields.NewChargeType.ToString, True, GetType(Byte), , DbFieldDefault.ZeroGuid, , , , "New ChargeType for assignments")
      ChargeTypeDb.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignmentAccounts.ChargeType))
      m_DbFields.Add(ChargeTypeDb)
      ' Each relationship helper receives a label such as "New Site". As in
      ' BilledAssignmentAccounts, the billing account relates through the
      ' BilledAssnBillingAccountDrop view.
      m_DbFields.Add(New DBField(TableName, Fields.NewSiteGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.ZeroGuid, Site.GUIDRelationship("New Site", True), , , "New Site for assignments"))
      m_DbFields.Add(New DBField(TableName, Fields.NewSubscriberGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.ZeroGuid, SubscriberMain.GUIDRelationship("New Subscriber"), , , "New Subscriber for assignments"))
      m_DbFields.Add(New DBField(TableName, Fields.NewOrganizationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.ZeroGuid, OrgData.GUIDRelationship("New Organization"), , , "New Organization for assignments"))
      m_DbFields.Add(New DBField(TableName, Fields.NewBillingAccountGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.ZeroGuid, View.BilledAssnBillingAccountDrop.GUIDRelationship(True, "New Billing Account"), , , "New BillingAccount for assignments"))
      m_DbFields.Add(New DBField(TableName, Fields.New_Billing_Start_Date.ToString, True, GetType(System.DateTime), , DbFieldDefault.ZeroGuid, , , , "New Biling start date for assignments"))
      m_DbFields.Add(New DBField(TableName, Fields.New_Billing_End_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.ZeroGuid, , , , "New Billing end date for assignments"))
      Dim StatusCField = New DBField(TableName, Fields.Status.ToString, True, GetType(Byte), , DbFieldDefault.ZeroGuid, , , , "Current status of reassigned request.")
      ' Status is stored as a Byte, and its dropdown lists SwitchRequest.ProcessStatus, the same
      ' values the nested Status enum is built from.
      StatusCField.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchRequest.ProcessStatus))
      m_DbFields.Add(StatusCField)
      ' Records_Processed and Records_Skipped are Int32 counts and pass False as the third
      ' constructor argument.
      m_DbFields.Add(New DBField(TableName, Fields.Records_Processed.ToString, False, GetType(System.Int32), , DbFieldDefault.ZeroGuid, , , , "Number of records that were successfully reassigned."))
      m_DbFields.Add(New DBField(TableName, Fields.Records_Skipped.ToString, False, GetType(System.Int32), , DbFieldDefault.ZeroGuid, , , , "Number of records that were not reassigned."))

      Return m_DbFields
    End Function
#End Region

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If IsNothing(m_DbFields) Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Unique constraint on GUID in the Billing file group with the Optional_Use_IdentityGUID
    ''' clustering option, the same as for BilledAssignmentAccounts.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      Dim args As New ADOMod.BuildConstraintArgs With {
        .Table = dsNew.Tables(TableName)
        }
      args.ClusteringOption = ADOMod.ClusterType.Optional_Use_IdentityGUID
      args.FileGroup = "Billing"
      args.SetFieldsToIndex(New String() {Fn(Fields.GUID)})

      ADOMod.CreateUNIQUEConstraint(args)
    End Sub

    ''' <summary>
    ''' No foreign keys or indexes are created for this table. Its relationships exist only as
    ''' DBField relationship settings.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub


    ''' <summary>
    ''' Resolves by enum name, so a DBField exists only for the thirteen members registered in
    ''' GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    '''   Returns a Fully Qualified Field Name 
    ''' </summary>
    ''' <param name="WhichField">The field, in a list of fields.</param>
    ''' <returns>String fully qualifed field name.. example:  TableName.Fieldname</returns>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Returns the registered field's PermName rather than the enum name, so Fn depends on
        ' DBFieldItem. With IncludeTableInName the result is TableName, a dot, then that PermName.
        Dim rField As String = Me.DBFieldItem(WhichField).PermName
        If IncludeTableInName Then rField = TableName + "." + rField
        Return rField
      End Get
    End Property

    ''' <summary>
    '''   Returns a SQL Join between 2 tables.
    ''' </summary>
    ''' <param name="WhichField">The field, in a list of fields.</param>
    ''' <param name="Operator">Join Operator</param>
    ''' <param name="Value">Value</param>
    ''' <returns>String fully qualifed field name.. example:  TableName.Fieldname</returns>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal [Value] As String) As String
      ' Adds no spaces between the parts. For example, SQLJoin(Fields.Status, "=", "1") yields the
      ' qualified Status column followed directly by "=1".
      Return Fn(WhichField, True) + [Operator] + [Value]
    End Function

    Public ReadOnly Property Description As String
      Get
        Return "Holds requests to reassign assignments to new accounts."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property
      ''' <summary>
      ''' The states of a reassign request (its Status, a ProcessStatus) that 018 BulkAssignedAccountChange
      ''' queues and waits on.
      ''' </summary>
      Public Enum Status As Byte
          ''' <summary>
          ''' Each member takes its value from ProcessStatus, so converting a Status to Byte gives
          ''' the same number the Status column's dropdown uses for that state.
          ''' </summary>
          Queued = DTO.Table.SwitchRequest.ProcessStatus.Queued
          Complete = DTO.Table.SwitchRequest.ProcessStatus.Completed
          [Error] = DTO.Table.SwitchRequest.ProcessStatus.Failed
          TimedOut = DTO.Table.SwitchRequest.ProcessStatus.Not_Running_Closed_Before_Finishing
      End Enum
      ''' <summary>
      ''' Only the first thirteen members, Reassign_Parameters through Records_Skipped, are
      ''' registered in GetFields. Fn and DBFieldItem look fields up by name, so they find a DBField
      ''' only for those thirteen.
      ''' </summary>
      Public Enum Fields
          Reassign_Parameters
          Date_time
          Records_Processed
          GUID
          NewChargeType
          NewSiteGUID
          NewSubscriberGUID
          NewOrganizationGUID
          NewBillingAccountGUID
          New_Billing_Start_Date
          New_Billing_End_Date
          Status
          Records_Skipped
          RequestStatus
          SearchParameters
          RequestDate
          ChargeType
          Site_GUID
          SubscriberGUID
          OrgGUID
          BillingAccountGuid
          StartDate
          StopDate
      End Enum
  End Class

End Namespace
