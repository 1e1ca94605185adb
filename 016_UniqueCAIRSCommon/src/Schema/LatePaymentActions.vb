Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#Region " AccountStatus Enum "
Namespace Schema
  Partial Public Class LatePaymentActions

    ''' <summary>
    ''' Defines the type of action to take as related to being late on a payment.
    ''' </summary>
    <Flags()> Public Enum Action
      NONE = 0

      ''' <summary>
      ''' Members without explicit values count on from NONE, so these are 1, 2 and 3, stored in the
      ''' Byte Action column.
      ''' </summary>
      Notice_Sent_To_Subscriber
      Notice_Sent_To_Commanding_Officer
      Work_Order_Generated
      AssignAccount
      Resolve
      SetAccountInactive
      WageGarnishment
    End Enum

    ''' <summary>
    ''' Determines the account status of accounts that are to be acted upon or excluded by late payment actions.
    ''' </summary>
    <Flags()> Public Enum AccountStatus
      ''' <summary>
      ''' ALL is zero, which matches the zero default of the Account_Status column.
      ''' </summary>
      ALL = 0
      ACTIVE = 1
      Closed = 2
      DISABLED = 4
      Suspended = 8
      TERMINATED = 16
      ''' <summary>
      ''' INACTIVE = 8 + 16 + 4 + 2 = 30; it leaves out ACTIVE, Phase_Out and Soft_Terminated.
      ''' </summary>
      INACTIVE = Suspended + TERMINATED + DISABLED + Closed
      ''' <summary>
      ''' Every flag combined is 1 + 2 + 4 + 8 + 16 + 32 + 64 = 127, which fits the Byte column that
      ''' stores this value; a flag of 256 or more would not fit.
      ''' </summary>
      Phase_Out = 32

      Soft_Terminated = 64
    End Enum

  End Class ' LatePaymentActions
End Namespace ' Unique.CAIRS.Common.Schema
#End Region ' AccountStatus Enum

Namespace Schema
  Partial Public Class LatePaymentActions
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    ' Work time actions that need to be taken if a bill is not paid by the followup actions.
    Public Enum Fields
      GUID ' point to LatePaymentActionHistory.LatePaymentActionGUID for what action was taken.
      Days_Past_Due ' The number of days past due that an action need to take place.
      Action ' The action to be taken once that many days has been determined.  This includes sending a notice to the commanding officer so that action can be take for the employee.
      NoticeTemplateGUID ' This is the late payment notice template to be sent to the subscriber.
      CommanderNoticeGUID ' This is the late payment notice template to be sent to the subscribers commanding officer.
      WorkFlowGUID ' This is the work flow rule that will be applied to a work order when the work order is generated.
      SiteGUID ' For managing different payment notices based on site sites. 
      Account_Status ' Defines the account status along with ExcludeSelectedStatus.
      Exclude_Selected_Status ' When true, the account status represented by AccountStatus is excluded.  When false, the account status represented by AccountStatu is included.
      Description ' A description of this action
      AssociateOrCreateIRLogGUID
      LatePaymentEMailNoticeCommandingOfficer
      LatePaymentEMailNoticeSubscriber
      WorkOrderTemplateUsedToCreateJob
    End Enum
    Public Const TblName As String = "LatePaymentActions"

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim Props As New MetaSchemaProperties
      Props.ActionClass.Add("BillingAccount")
      Props.ActionClass.Add("BillingCycleHistory")
      Return Props
    End Function

    ''' <summary>
    ''' Returns change items for column names that are not in the current field list built by
    ''' GetFields.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim Changes As New List(Of Utility.ChangeSchemaItem)
      Changes.Add(New Utility.ChangeSchemaItem("ClassOfServiceNameGUID", New Date(2009, 5, 6)))
      Changes.Add(New Utility.ChangeSchemaItem("ClassOfRestrictionNameGUID", New Date(2009, 5, 6)))
      Return Changes
    End Function

    ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      ' Stored as a Short, so a threshold can be at most 32767 days.
      m_DbFields.Add(New DBField(TableName, Fields.Days_Past_Due.ToString, True, GetType(Short), , , , , , "The number of days after the due date to perform this action."))
      m_DbFields.Add(New DBField(TableName, Fields.Action.ToString, True, GetType(Byte), , , , , , "The action to perform on or after the day past due.  This is a numeric value based on an internal enum.", , New DBField.DropdownManagerClass(GetType(Action))))
      m_DbFields.Add(New DBField(TableName, Fields.NoticeTemplateGUID.ToString, False, GetType(Guid), , , LatePaymentNoticeMain.GUIDRelationship(), , , "The notice to send the subscriber when this action is performed.  If blank, no notice will be sent."))
      ' The custom caption tells this field apart from NoticeTemplateGUID, since both look up the
      ' same notice table.
      m_DbFields.Add(New DBField(TableName, Fields.CommanderNoticeGUID.ToString, False, GetType(Guid), , , LatePaymentNoticeMain.GUIDRelationship("Notice_To_Commanding_Officer"), , , "The notice to send the commanding officer when this action is performed.  If blank, no notice will be sent."))
      m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, False, GetType(Guid), , , WorkFlowMain.GUIDRelationship(Nothing), , , "If a work order needs to be generated, this is the related work flow."))
      m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , , Site.GUIDRelationship(Nothing, False), , , "If the notice or action relates to subscribers in a specific site, this value is set to reference that site.  This site reference is null in cases where the action applies to all sites."))
      ' With the defaults, a new row carries Account_Status ALL (0) and Exclude_Selected_Status
      ' False.
      m_DbFields.Add(New DBField(TableName, Fields.Account_Status.ToString, True, GetType(Byte), , DbFieldDefault.Zero, , , , "Determines the account status that should be acted upon or excluded by this action.  Used in conjunction with the " & Fields.Exclude_Selected_Status.ToString & " field.", , New DBField.DropdownManagerClass(GetType(AccountStatus))))
      m_DbFields.Add(New DBField(TableName, Fields.Exclude_Selected_Status.ToString, True, GetType(Boolean), , DbFieldDefault.Zero, , , , "If true, then the accounts that match the status set in the " & Fields.Account_Status.ToString & " field will be excluded instead of being included."))
      m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "This is the description for this action.  This description will be transferred to a work order if one is generated."))
      m_DbFields.Add(New DBField(TableName, Fields.AssociateOrCreateIRLogGUID.ToString, False, GetType(Guid), , , , , , "The IR log to associate or create for the action."))
      m_DbFields.Add(New DBField(TableName, Fields.LatePaymentEMailNoticeCommandingOfficer.ToString, False, GetType(Guid), , , , , , "The e-mail notice sent to the commanding officer."))
      m_DbFields.Add(New DBField(TableName, Fields.LatePaymentEMailNoticeSubscriber.ToString, False, GetType(Guid), , , , , , "The e-mail notice sent to the subscriber."))
      m_DbFields.Add(New DBField(TableName, Fields.WorkOrderTemplateUsedToCreateJob.ToString, False, GetType(Guid), , , , , , "The order template used to create the job."))

      Return m_DbFields

    End Function

    ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    Dim m_DbFields As DBFieldCollection

    Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
      ' At most one action per days-past-due threshold for a given site and status filter; two
      ' actions on the same day count need a different site or status setting.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Days_Past_Due), Fn(Fields.SiteGUID), Fn(Fields.Account_Status), Fn(Fields.Exclude_Selected_Status)})
    End Sub

    Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Uses the helper's default rules, which are Rule.None, so changes to a notice template are
      ' not cascaded into these rows.
      LatePaymentNoticeMain.RelateToNoticeGUID(dsNew, TableName, Fn(Fields.NoticeTemplateGUID))
      LatePaymentNoticeMain.RelateToNoticeGUID(dsNew, TableName, Fn(Fields.CommanderNoticeGUID))
      ' Rule.None: deleting or re-keying a work flow or site is not cascaded into these rows.
      WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.None, Rule.None)
      Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
    End Sub

    Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.NoticeTemplateGUID)})
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowGUID)})
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Goes through the field definition's PermName, so calling Fn builds the field list if it
        ' has not been built yet.
        Dim FieldName As String = Me(WhichField).PermName
        If IncludeTableInName = True Then FieldName = TableName & "." & FieldName
        Return FieldName
      End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      ' Value is appended as given, so the caller must pass text that is already valid in the SQL.
      Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
      Get
        Return "Configuration information that determines how to delinquent accounts."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Both rules default to Rule.None when the caller passes none.
    ''' </summary>
    Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
      Dim Relation As New LatePaymentActions
      ADOMod.CreateForeignKey(DsMain:=p_dsNew, MainTableName:=p_TableToRelate, RelatedTableName:=Relation.TableName, FieldToIndex:=p_FieldToRelate, RelatedField:=Relation.Fn(LatePaymentActions.Fields.GUID), DeleteRule:=DeleteRule, UpdateRule:=UpdateRule)
    End Sub
  End Class ' LatePaymentActions
End Namespace ' Unique.CAIRS.Common.Schema
