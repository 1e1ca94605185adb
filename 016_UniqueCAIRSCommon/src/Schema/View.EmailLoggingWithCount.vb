' Defines the fields and the SELECT text for several database views. Each view builds its
' DBFieldCollection in m_DbFields the first time ViewFields is read, and later reads reuse that
' collection. ViewFieldItem and the query builders look fields up by the names of the Fields enum
' members. EmailAttachmentCount counts attachment rows for each email log GUID.
' EmailLoggingWithCount left-joins the email log table to that count view and lists the count view
' among its dependent views. The hunt-group and organization views assemble their joins from the
' Fn names of the related tables.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

  Partial Public Class [View]

#Region "Work Project Note"
    Partial Public Class WorkProjectNoteList
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Returns the enum member's name as the column name. When includeViewName is True it is
      ''' prefixed with ViewNameShared and a dot, so the column can be qualified inside a join.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewNameShared & "." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Builds the collection once, on the first read, and returns that same collection instance
      ''' on every later read.
      ''' </summary>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get

      End Property

      ''' <summary>
      ''' Reading through ViewFields builds the collection first if needed. The lookup key is the
      ''' enum member's name, so it finds only fields that were added under that name.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields.Item(whichField.ToString)

        End Get
      End Property

      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property


    End Class

#End Region


#Region "Email Logging with Count"

    Partial Public Class EmailAttachmentCount
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Lists the action class names attached to this view's meta properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objReturn As New MetaSchemaProperties
        objReturn.ActionClass.Add("SystemSettings")
        Return objReturn
      End Function


      ''' <summary>
      ''' Builds the SELECT list, the FROM clause on the EmailAttachment table, and the GROUP BY
      ''' clause, all from the same field collection. The GroupBy and Count aggregate types set in
      ''' GetFields travel with those fields into both clause builders.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          ' This instance is used only to supply the source table name.
          Dim objEmailAttachment As New EmailAttachment
          Dim strQuery As New System.Text.StringBuilder(1024)
          strQuery.Append(CreateSelectClause(Me.ViewFields, databaseType))

          strQuery.Append(FROM) : strQuery.Append(objEmailAttachment.TableName)
          strQuery.Append(CreateGroupByClause(Me.ViewFields, databaseType))
          Return strQuery.ToString
        End Get

      End Property

      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields.Item(whichField.ToString)

        End Get
      End Property

      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewNameShared & "." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property


#Region "Define Fields"
      ''' <summary>
      ''' Adds two fields over the same EmailLogGuid column of EmailAttachment. The first carries
      ''' the GroupBy aggregate. The second is a new Integer field named Attachment_Count with the
      ''' Count aggregate. So an email log GUID that appears on three attachment rows yields one row
      ''' with a count of 3.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim objEmailAttachment As New EmailAttachment

        ' Each call replaces the cached collection outright, so fields added to the earlier
        ' collection are discarded.
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(objEmailAttachment(EmailAttachment.Fields.EmailLogGuid), Fields.EmailLogGuid.ToString, DBField.SqlAggregateType.GroupBy)
        m_DbFields.Add(New DBField(objEmailAttachment.TableName, objEmailAttachment.Fn(EmailAttachment.Fields.EmailLogGuid), Fields.Attachment_Count.ToString, GetType(Integer), Nothing, DBField.SqlAggregateType.Count))

        Return m_DbFields
      End Function


      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get

      End Property

      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property
#End Region


        ''' <summary>
        ''' The member names become the column names in the view and the lookup keys used by
        ''' ViewFieldItem. Renaming a member renames the view column.
        ''' </summary>
        Public Enum Fields
            EmailLogGuid
            Attachment_Count
        End Enum
    End Class

    Partial Public Class EmailLoggingWithCount
      Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

      ''' <summary>
      ''' Attaches two action class names to this view's meta properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objReturn As New MetaSchemaProperties
        objReturn.ActionClass.Add("ServiceExceptionLog")
        objReturn.ActionClass.Add("ServiceManagerConfiguration")
        Return objReturn
      End Function


      ''' <summary>
      ''' Produces the view's columns, then adds an Attachment_Count column that turns NULL into 0.
      ''' It ends with FROM, where the email log table is left-joined to the count view on GUID =
      ''' EmailLogGuid. Because of the left join, a log with no attachment rows has no match in the
      ''' count view, gets NULL from the join and shows 0 here.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          ' New instances are used only for table, view and column names.
          Dim objEmailAttachmentCount As New View.EmailAttachmentCount
          Dim objEmailLogging As New EmailLogging
          Dim strQuery As New System.Text.StringBuilder(1024)
          ' Reading this field triggers GetFields if the collection has not been built yet.
          Dim objCountField As DBField = Me.ViewFieldItem(Fields.Attachment_Count)
          Dim objoListofCountFields As New DBFieldCollection
          objoListofCountFields.Add(objCountField)
          ' The count field is handed to CreateSelectClause as a separate collection. The
          ' Attachment_Count value in the output comes from the CASE expression appended below.
          strQuery.Append(CreateSelectClause(Me.ViewFields, databaseType, objoListofCountFields))

          ' The comma joins the CASE column onto the column list that CreateSelectClause has just
          ' produced.
          strQuery.Append(",")
          ' Uses the quoted-alias 'name' = expression form. This fragment does not depend on
          ' databaseType, so the same text is emitted for every database type.
          strQuery.Append("'" & objCountField.NameInView & "' = ")
          strQuery.Append(" case when " & objCountField.NameInView & " is null then 0 ")
          strQuery.Append(" else " & objCountField.NameInView & " end")
          strQuery.Append(FROM) : strQuery.Append(SQLLeftOuterJoin(objEmailLogging.TableName, objEmailLogging.Fn(EmailLogging.Fields.GUID), objEmailAttachmentCount.ViewName, objEmailAttachmentCount.Fn(EmailAttachmentCount.Fields.EmailLogGuid), True))

          Return strQuery.ToString
        End Get

      End Property

      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewNameShared & "." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property


#Region "Define Fields"
      ''' <summary>
      ''' Maps eleven EmailLogging columns with no aggregate, then adds the count field from the
      ''' EmailAttachmentCount view under the name Attachment_Count. Only these twelve Fields
      ''' members get entries. The later members, SendTimeStamp through SendToFailed, have none, so
      ''' ViewFieldItem finds nothing under their names.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim objEmailAttachmentCount As New View.EmailAttachmentCount
        Dim objEmaiLogging As New EmailLogging

        m_DbFields = New DBFieldCollection

        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.GUID), Fields.GUID.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Subject), Fields.Subject.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Message_Body), Fields.Message_Body.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Send_To), Fields.Send_To.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Error_Message), Fields.Error_Message.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Error_Details), Fields.Error_Details.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Error_Date), Fields.Error_Date.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Resend_Status), Fields.Resend_Status.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Sent_From), Fields.Sent_From.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Successfully_Resent_To), Fields.Successfully_Resent_To.ToString, Nothing)
        m_DbFields.Add(objEmaiLogging(EmailLogging.Fields.Failed_To_Resend_To), Fields.Failed_To_Resend_To.ToString, Nothing)

        ' Takes the DBField from a fresh EmailAttachmentCount, which builds its own collection.
        ' The column therefore points at the count view, not at a base table.
        m_DbFields.Add(objEmailAttachmentCount.ViewFieldItem(EmailAttachmentCount.Fields.Attachment_Count), Fields.Attachment_Count.ToString, Nothing)

        Return m_DbFields
      End Function


      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get

      End Property


      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields.Item(whichField.ToString)

        End Get
      End Property


      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property
#End Region

#Region "IClassDependency"

      ''' <summary>
      ''' Returns a new EmailAttachmentCount, the view that CreateViewSelectQueryText joins to.
      ''' </summary>
      Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
        Dim objReturn As New List(Of IClsDatabaseView)
        objReturn.Add(New EmailAttachmentCount)
        Return objReturn
      End Function
#End Region

        ''' <summary>
        ''' Enum members double as view column names and as keys for ViewFieldItem.
        ''' </summary>
        Public Enum Fields
            Attachment_Count
            GUID
            Subject
            Message_Body
            Send_To
            Error_Message
            Error_Details
            Error_Date
            Resend_Status
            Sent_From
            Successfully_Resent_To
            Failed_To_Resend_To
            SendTimeStamp
            EmailSubject
            EmailBody
            ToAddress
            SendStatusCode
            FromAddress
            SendToSuccess
            SendToFailed
        End Enum
    End Class

#End Region

#Region "Multiline Hunt Group Management"

    Partial Public Class MultilineHuntGroupManagment
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Attaches the SetManagement action class to this view's meta properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objReturn As New MetaSchemaProperties
        objReturn.ActionClass.Add("SetManagement")
        Return objReturn
      End Function

      ''' <summary>
      ''' Default property, so an instance indexed by a Fields member returns that member's name.
      ''' Unlike the other Fn properties, it has no option to prefix the view name.
      ''' </summary>
      Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
        Get
          Return whichField.ToString
        End Get
      End Property

      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields.Item(whichField.ToString)

        End Get
      End Property

      ''' <summary>
      ''' Writes the SELECT list directly from ViewFields, then a chain of inner joins: set list to
      ''' set button, button to directory line, line to hunt group member, member to hunt group.
      ''' Since every join is inner, a set appears only if it has a button whose directory line
      ''' belongs to a hunt group. A line that is a member of two hunt groups produces two rows.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim objSetManagementList As New SetManagementList
          Dim objSetButton As New SetButton
          Dim objDirectoryLine As New DirectoryLine
          Dim objSwitchHuntGroup As New SwitchHuntGroup
          Dim objHuntGroupMember As New SwitchHuntGroupMember
          Dim objField As DBField
          Dim blnFoundOne As Boolean
          Dim strQuery As New System.Text.StringBuilder(1500)

          strQuery.Append("SELECT ")
          ' blnFoundOne puts a comma before every field except the first, so three fields give
          ' "a,b,c" with no leading or trailing comma.
          For Each objField In Me.ViewFields
            If blnFoundOne Then strQuery.Append(",")
            strQuery.Append(objField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            blnFoundOne = True
          Next
          ' Each ON condition names only tables that are already in the join, so the order of
          ' these appends must be kept. Passing True to Fn qualifies each column with its table or
          ' view name.
          strQuery.Append(FROM & objSetManagementList.ViewName & INNERJOIN & objSetButton.TableName & [ON] &
              objSetManagementList.Fn(SetManagementList.Fields.GUID, True))
          strQuery.Append(EQUAL & objSetButton.Fn(SetButton.Fields.SetGUID, True) & INNERJOIN & objDirectoryLine.TableName & [ON])

          strQuery.Append(objSetButton.Fn(SetButton.Fields.GUID, True) & EQUAL & objDirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True) & INNERJOIN)
          strQuery.Append(objHuntGroupMember.TableName & [ON] & objDirectoryLine.Fn(DirectoryLine.Fields.GUID, True) & EQUAL & objHuntGroupMember.Fn(SwitchHuntGroupMember.Fields.Member, True))
          strQuery.Append(INNERJOIN & objSwitchHuntGroup.TableName & [ON] & objHuntGroupMember.Fn(SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID, True))
          strQuery.Append(EQUAL & objSwitchHuntGroup.Fn(SwitchHuntGroup.Fields.GUID, True))

          Return strQuery.ToString

        End Get
      End Property

      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Every field is given an explicit type and a source table or view, taken from the set list,
      ''' the hunt group or the hunt group member. The two Byte columns are also given dropdown
      ''' managers. objSetType is reused for both of them, which is safe because each instance is
      ''' added before the variable is reassigned.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim objSetManagementList As New SetManagementList
        Dim objHuntGroup As New SwitchHuntGroup
        Dim objHuntGroupMember As New SwitchHuntGroupMember
        Dim objSetType As DBField

        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
        m_DbFields.Add(New DBField(objHuntGroup.TableName, objHuntGroup.Fn(SwitchHuntGroup.Fields.Hunt_Group_Name), Fields.Hunt_Group_Name.ToString, GetType(String)))
        m_DbFields.Add(New DBField(objHuntGroupMember.TableName, objHuntGroupMember.Fn(SwitchHuntGroupMember.Fields.Position), Fields.Position.ToString, GetType(Integer)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.Number), Fields.Number.ToString, GetType(String)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.Port_Number), Fields.Port_Number.ToString, GetType(String)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.Button_Number), Fields.Button_Number.ToString, GetType(Int32)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.Set_Device), Fields.Set_Device.ToString, GetType(String)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.Site), Fields.Site.ToString, GetType(String)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(System.Guid)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.Switch), Fields.Switch.ToString, GetType(String)))
        m_DbFields.Add(New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.Manufacturer), Fields.Manufacturer.ToString, GetType(String)))
        objSetType = New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.Device_Type), Fields.Device_Type.ToString, GetType(Byte))
        ' Device_Type values use the set-category dropdown manager.
        objSetType.DropdownManager = SetType.DropdownManagerForSetCategory
        m_DbFields.Add(objSetType)
        objSetType = New DBField(objSetManagementList.ViewName, objSetManagementList.Fn(SetManagementList.Fields.SwitchType), Fields.SwitchType.ToString, GetType(Byte))
        ' SwitchType values use the switch-type dropdown manager.
        objSetType.DropdownManager = Switch.DropdownManagerForSwitchType
        m_DbFields.Add(objSetType)

        Return m_DbFields
      End Function

      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property


        ''' <summary>
        ''' Member names are the view's column names and the keys used by ViewFieldItem.
        ''' </summary>
        Public Enum Fields
            GUID
            Hunt_Group_Name
            Position
            Number
            Port_Number
            Button_Number
            Set_Device
            SiteGUID
            Site
            SwitchGUID
            Switch
            Manufacturer
            Device_Type
            SwitchType
        End Enum
    End Class
#End Region

#Region "Organization Search"

    Partial Public Class OrganizationSearch
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Attaches the Organization action class to this view's meta properties.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objReturn As New MetaSchemaProperties
        objReturn.ActionClass.Add("Organization")
        Return objReturn
      End Function


      ''' <summary>
      ''' Inner-joins OrgData to OrgLevel, matching Organization_Level to LevelNumber. It then
      ''' left-joins OrgData to itself, matching ParentGUID to GUID. The left join keeps
      ''' organizations that have no parent.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim objOrgData As New OrgData
          Dim objOrgLevel As New OrgLevel
          Dim objTCO As New TCOMain
          Dim objAcc As New BillingAccount
          Dim strQuery As New System.Text.StringBuilder(1024)

          strQuery.Append(CreateSelectClause(Me.ViewFields, databaseType))
          strQuery.Append(FROM) : strQuery.Append(SQLInnerJoin(objOrgData.TableName, objOrgData.Fn(OrgData.Fields.Organization_Level), objOrgLevel.TableName, objOrgLevel.Fn(OrgLevel.Fields.LevelNumber), True))
          ' The extra mc_tnOrgRenamed argument gives the second copy of OrgData a separate name,
          ' which a self-join needs so both copies can be referred to.
          strQuery.Append(SQLLeftOuterJoin(objOrgData.TableName, objOrgData.Fn(OrgData.Fields.ParentGUID), objOrgData.TableName, objOrgData.Fn(OrgData.Fields.GUID), False, mc_tnOrgRenamed))

          Return strQuery.ToString
        End Get

      End Property


      ''' <summary>
      ''' Returns the enum member's name as the column name. When includeViewName is True it is
      ''' qualified with ViewNameShared.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewNameShared & "." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

    End Class

#End Region

  End Class


End Namespace
