' Builds the SELECT text for three database views and describes their columns. The views are a
' work-ticket list joined to its lookup tables, a Cisco phone-set view that attaches each phone's
' directory number, location and most recent billing account, and an all-sets view that stacks the
' Cisco view with two other set views. Each query is assembled in a StringBuilder from table and
' column names supplied by schema objects rather than typed literals. Field lists are built on
' first access and cached in m_DbFields. DependentViews names the views that a query itself reads.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
  Partial Public Class View


    Partial Public Class WorkTicketList
      Inherits BaseWorkTicketBetaSchema
      Implements IClsDataDefinition, IClsDatabaseView

      ''' <summary>
      ''' Produces the SELECT for the work-ticket list: the declared view fields plus every
      ''' work-ticket column, then one join per lookup table, each keyed on a GUID column of the
      ''' work ticket.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim c As New WorkTicket
          Dim objWorkFlowMain As New WorkFlowMain
          Dim SiteSchema As New Site
          Dim CategorySchema As New WorkTicketCategory
          Dim CustomStatusSchema As New WorkTicketCustomStatus
          Dim GroupSchema As New WorkTicketGroup
          Dim GroupAssocSchema As New WorkTicketGroupAssoc
          Dim SeveritySchema As New WorkTicketSeverity
          Dim UserSchema As New UserLookup
          Dim CurrentSubSchema As New SubscriberMain
          Dim objBuilding As New Building()
          Dim objSwitches As New [Switch]()
          Dim objOrgData As New OrgData()
          Dim objAccount As New BillingAccount()
          Dim objSubscriber As New SubscriberMain()
          Dim objTCO As New TCOMain()
          Dim sb As New System.Text.StringBuilder(1500)
          ' The generated select list is followed by TableName.*, so every raw work-ticket column
          ' appears after the computed view fields.
          sb.Append(CreateSelectClause(ViewFields, databaseType,, c.TableName))
          sb.Append(",")
          sb.Append(c.TableName)
          sb.Append(".*")

          sb.Append(FROM)

          ' Site is the only inner join here, so a ticket whose SiteGUID has no matching site row
          ' is left out of the view, while every other lookup below is a left outer join that
          ' keeps the ticket with NULL columns.
          sb.Append(ADOMod.SQLInnerJoin(SiteSchema.TableName, SiteSchema.Fn(Site.Fields.GUID), c.TableName, c.Fn(WorkTicket.Fields.SiteGUID), True))
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.BuildingGUID), objBuilding.TableName, objBuilding.Fn(Building.Fields.GUID)))

          ' SubscriberMain is joined twice, once for the ticket's subscriber and once for its
          ' creator; the second join passes mc_tnSubscriberRenamed so the two copies of the table
          ' can be told apart in the same FROM clause.
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.SubscriberGUID), objSubscriber.TableName, objSubscriber.Fn(SubscriberMain.Fields.GUID)))
          '' For the created by Subscriber
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.CreatedBySubscriberGUID), objSubscriber.TableName, objSubscriber.Fn(SubscriberMain.Fields.GUID), , mc_tnSubscriberRenamed))


          'mod to incorportae group schema info
          sb.Append(" LEFT OUTER JOIN ")
          ' The literal LEFT OUTER JOIN, this group-to-association inner join and the ON appended
          ' after it form one nested join: groups are matched to their association rows first, and
          ' the pair is then outer-joined to the ticket, so tickets with no group still appear.
          sb.Append(ADOMod.SQLInnerJoin(GroupSchema.TableName, GroupSchema.Fn(WorkTicketGroup.Fields.GUID), GroupAssocSchema.TableName, GroupAssocSchema.Fn(WorkTicketGroupAssoc.Fields.GroupGUID), True))
          sb.Append([ON])
          ' This condition belongs to the outer join opened above, tying each association's
          ' WorkTicketGUID back to the ticket.
          sb.Append(c.Fn(WorkTicket.Fields.GUID, True))
          sb.Append(EQUAL)
          sb.Append(GroupAssocSchema.Fn(WorkTicketGroupAssoc.Fields.WorkTicketGUID, True))


          ' Status, category, organization, TCO, severity, account, creating user and workflow are
          ' all optional lookups, so each is a left outer join from the ticket's own GUID column.
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.CustomStatusGUID), CustomStatusSchema.TableName, CustomStatusSchema.Fn(WorkTicketCustomStatus.Fields.GUID)))
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.CategoryGUID), CategorySchema.TableName, CategorySchema.Fn(WorkTicketCategory.Fields.GUID)))
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.OrganizationGUID), objOrgData.TableName, objOrgData.Fn(OrgData.Fields.GUID)))
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.TCOGuid), objTCO.TableName, objTCO.Fn(TCOMain.Fields.GUID)))
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.SeverityGUID), SeveritySchema.TableName, SeveritySchema.Fn(WorkTicketSeverity.Fields.GUID)))
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.AccountGUID), objAccount.TableName, objAccount.Fn(BillingAccount.Fields.GUID)))
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.CreatedByUserGUID), UserSchema.TableName, UserSchema.Fn(UserLookup.Fields.GUID)))
          sb.Append(ADOMod.SQLLeftOuterJoin(c.TableName, c.Fn(WorkTicket.Fields.WorkFlowGUID), objWorkFlowMain.TableName, objWorkFlowMain.Fn(WorkFlowMain.Fields.GUID)))


          Return sb.ToString
        End Get
      End Property

      ''' <summary>
      ''' The field collection is built by GetFields only on the first call and reused afterwards
      ''' through m_DbFields.
      ''' </summary>
      Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Returns the enum member's name unchanged, so the column name is exactly the Fields
      ''' identifier.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As WorkTicket.Fields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property

      ''' <summary>
      ''' Tags the schema with the single action class "WorkOrder".
      ''' </summary>
      Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim msp As New Meta.DBSchema.MetaSchemaProperties

        msp.ActionClass.Add("WorkOrder")
        Return msp
      End Function


    End Class

    Partial Public Class SP_SetCisco
      Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

      ''' <summary>
      ''' Produces the SELECT for Cisco phone sets: one row per phone-to-directory button, with the
      ''' directory number, the location from Connectivity and the site, organization and subscriber
      ''' of the latest billed account.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim cp As New Unique.DTO.Table.CiscoPhone.SchemaName
          Dim scd As New Unique.DTO.Table.CiscoDirectory.SchemaName
          Dim bcr As New Unique.DTO.Table.CiscoButton.SchemaName
          Dim ct As New Unique.DTO.View.Connectivity.SchemaName

          Dim san As New Unique.DTO.Table.BilledAssignmentAccounts.SchemaName
          Dim sa As New Unique.DTO.Table.BilledAssignment.SchemaName
          Dim assign As New Unique.DTO.Table.Assignment.SchemaName
          ' Alias for the OUTER APPLY result; site, organization and subscriber columns are read
          ' through it rather than from the billed assignment itself.
          Dim lastAccountAlias As String = "LastAccount"

          Dim sb As New System.Text.StringBuilder(1024)
          sb.Append([SELECT])
          ' The column order here matches the order of the fields added in GetFields.
          sb.Append(cp.FnGUID(True) & ", ")

          sb.Append(lastAccountAlias & "." & san.FnSiteGUID() & ", ")
          sb.Append(lastAccountAlias & "." & san.FnOrganizationGUID() & ", ")
          sb.Append(ct.FnBuildingGUID(True) & ", ")
          sb.Append(ct.FnFloor(True) & ", ")
          sb.Append(ct.FnRoom(True) & ", ")
          sb.Append(ct.FnJack(True) & ", ")
          ' Aliased to Primary_Number so the column name equals the Fields member and the name
          ' used in GetFields.
          sb.Append(scd.FnDirectoryNumber(True) & " AS Primary_Number, ")
          sb.Append(lastAccountAlias & "." & san.FnSubscriberGUID() & ", ")
          sb.Append(cp.FnSwitchGUID(True))
          sb.Append(FROM)
          ' Together with the next two statements this reads as BilledAssignment RIGHT OUTER JOIN
          ' (CiscoDirectory INNER JOIN (CiscoPhone INNER JOIN CiscoButton ON phone) ON directory).
          ' Only phone and directory pairs linked by a button are kept, and each pair is retained
          ' whether or not a billed assignment matches.
          sb.Append(String.Format(" {0} RIGHT OUTER JOIN {1}", sa.TableOrViewName(), scd.TableOrViewName))
          sb.Append(String.Format(" INNER JOIN {0} INNER JOIN {1}", cp.TableOrViewName(), bcr.TableOrViewName()))
          sb.Append(String.Format(" ON {0} = {1} ON {2} = {3}",
                                  cp.FnGUID(True), bcr.FnCiscoPhoneGUID(True), scd.FnGUID(True), bcr.FnCiscoDirectoryGUID(True)))
          ' Assignment and Connectivity are outer-joined, so a phone with no assignment or no
          ' connectivity record still appears, with NULL building, floor, room and jack.
          sb.Append(String.Format(" LEFT OUTER JOIN {0} on {1} = {2}", assign.TableOrViewName, cp.FnGUID(True), assign.FnCiscoSetGUID(True)))
          sb.Append(String.Format(" LEFT OUTER JOIN {0} on {1} = {2}", ct.TableOrViewName, assign.FnGUID(True), ct.FnAssignmentGUID(True)))
          ' This ON closes the RIGHT OUTER JOIN opened at the start of the FROM clause, matching a
          ' billed assignment to a directory by comparing its item number or name with the
          ' directory number.
          sb.Append(String.Format(" ON {0} = {1}", sa.FnItemNumberorName(True), scd.FnDirectoryNumber(True)))

          ' OUTER APPLY runs the subquery once per row and keeps the row even when the subquery
          ' returns nothing, in which case the LastAccount columns are NULL.
          sb.Append(" OUTER APPLY  (")
          sb.Append([SELECT])
          sb.Append(" TOP 1 * ")
          sb.Append(FROM)
          sb.Append(san.TableOrViewName)
          sb.Append(WHERE)
          sb.Append(String.Format(" {0} = {1} ", sa.FnGUID(True), san.FnBilledAssignmentGUID(True)))
          sb.Append(ORDERBY)
          ' Sorting by BillingStartDate descending with TOP 1 picks the newest account. Given two
          ' account rows for one billed assignment, the one with the later start date supplies
          ' site, organization and subscriber.
          sb.Append(san.FnBillingStartDate(True) & " DESC")
          sb.Append(") as " & lastAccountAlias)

          sb.Append(WHERE)
          ' CStr(CByte(12)) renders as the text 12, so the filter compares ItemType with the
          ' quoted string '12'.
          sb.Append(sa.FnItemType(True) & " = '" & CStr(CByte(12)) & "'")

          Return sb.ToString
        End Get
      End Property

      ''' <summary>
      ''' The query reads the Connectivity view, so that view is the single entry returned.
      ''' </summary>
      Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
        Dim cl As New List(Of IClsDatabaseView)
        cl.Add(New View.Connectivity())
        Return cl
      End Function

      ''' <summary>
      ''' With includeViewName True, Fields.Floor gives "SP_SetCisco.Floor"; otherwise it gives
      ''' "Floor".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As SP_SetCisco.Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "SP_SetCisco." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property


      ''' <summary>
      ''' Delegates to the shared name, so instance and shared callers see the same view name.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return View.SP_SetCisco.ViewNameShared
        End Get
      End Property

      Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Reads through ViewFields so the cache is filled before the lookup, then finds the field by
      ''' the enum member's name.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As SP_SetCisco.Fields) As Unique.Utilities.DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields.Item(whichField.ToString())
        End Get
      End Property


      ''' <summary>
      ''' Builds ten field descriptors. Each one pairs the SPSetCisco DTO view name and column name
      ''' with the matching Fields member name and a .NET type, Guid for keys and String for
      ''' location and number columns.
      ''' </summary>
      Private Function GetFields() As Unique.Utilities.DBFieldCollection
        Dim ws As New Unique.DTO.View.SPSetCisco.SchemaName
        Dim dtf As New Unique.Utilities.DBFieldCollection()
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnGUID(), SP_SetCisco.Fields.GUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnSiteGUID(), SP_SetCisco.Fields.SiteGUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnOrganizationGUID(), SP_SetCisco.Fields.OrganizationGUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnBuildingGUID(), SP_SetCisco.Fields.BuildingGUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnFloor(), SP_SetCisco.Fields.Floor.ToString, GetType(String)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnRoom(), SP_SetCisco.Fields.Room.ToString, GetType(String)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnJack(), SP_SetCisco.Fields.Jack.ToString, GetType(String)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnPrimaryNumber(), SP_SetCisco.Fields.Primary_Number.ToString, GetType(String)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnSubscriberGUID(), SP_SetCisco.Fields.SubscriberGUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnSwitchGUID(), SP_SetCisco.Fields.SwitchGUID.ToString, GetType(Guid)))
        Return dtf
      End Function

    End Class

    Partial Public Class SP_AllSets
      Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

      ''' <summary>
      ''' Tags the schema with the single action class "Subscribers".
      ''' </summary>
      Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim msp As New Meta.DBSchema.MetaSchemaProperties
        msp.ActionClass.Add("Subscribers")
        Return msp
      End Function

      ''' <summary>
      ''' Stacks the AS5300, Cisco and Device set views with UNION ALL. Each branch uses SELECT *,
      ''' so the three views must return the same number of columns in compatible order for the
      ''' union to be valid.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim avss As New Unique.DTO.View.SPSetAS5300.SchemaName
          Dim cvws As New Unique.DTO.View.SPSetCisco.SchemaName
          Dim dvss As New Unique.DTO.View.SPSetDevice.SchemaName


          Dim sb As New System.Text.StringBuilder(1024)
          sb.Append(" SELECT  * ")
          ' CStr of the enum gives its numeric value, and casting it to TINYINT gives all three
          ' branches a DeviceType column of the same type, which identifies the view a row came
          ' from.
          sb.Append(", cast(" & CStr(Asset.AssetItemType.AS5300) & " as TINYINT) as " & Fn(Fields.DeviceType))
          sb.Append(FROM)
          sb.Append(avss.TableOrViewName())
          ' UNION ALL keeps every row from each view without removing duplicates, so a set listed
          ' in two views appears twice with different DeviceType values.
          sb.Append(UNIONALL)
          sb.Append(" SELECT  * ")
          sb.Append(", cast(" & CStr(Asset.AssetItemType.Cisco) & " as TINYINT) as " & Fn(Fields.DeviceType))
          sb.Append(FROM)
          sb.Append(cvws.TableOrViewName())
          sb.Append(UNIONALL)
          sb.Append(" SELECT  * ")
          sb.Append(", cast(" & CStr(Asset.AssetItemType.Device) & " as TINYINT) as " & Fn(Fields.DeviceType))
          sb.Append(FROM)
          sb.Append(dvss.TableOrViewName())

          Return sb.ToString
        End Get
      End Property

      ''' <summary>
      ''' Returns the three set views this union reads, in the same order as the branches of the
      ''' query.
      ''' </summary>
      Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
        Dim cl As New List(Of IClsDatabaseView)
        cl.Add(New View.SP_SetAS5300())
        cl.Add(New View.SP_SetCisco())
        cl.Add(New View.SP_SetDevice())
        Return cl
      End Function

      ''' <summary>
      ''' With includeViewName True, Fields.Jack gives "SP_AllSets.Jack"; otherwise just "Jack".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As SP_AllSets.Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "SP_AllSets." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return View.SP_AllSets.ViewNameShared
        End Get
      End Property

      ''' <summary>
      ''' Filled once from GetFields and then returned from the cache on later calls.
      ''' </summary>
      Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Goes through ViewFields to ensure the collection exists, then looks the field up by its
      ''' enum name.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As SP_AllSets.Fields) As Unique.Utilities.DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields.Item(whichField.ToString())
        End Get
      End Property


      ''' <summary>
      ''' Mirrors the Cisco field list column for column but takes names from the SPAllSets DTO, so
      ''' both views describe the same ten shared columns.
      ''' </summary>
      Private Function GetFields() As Unique.Utilities.DBFieldCollection
        Dim ws As New Unique.DTO.View.SPAllSets.SchemaName
        Dim dtf As New Unique.Utilities.DBFieldCollection()
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnGUID(), SP_AllSets.Fields.GUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnSiteGUID(), SP_AllSets.Fields.SiteGUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnOrganizationGUID(), SP_AllSets.Fields.OrganizationGUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnBuildingGUID(), SP_AllSets.Fields.BuildingGUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnFloor(), SP_AllSets.Fields.Floor.ToString, GetType(String)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnRoom(), SP_AllSets.Fields.Room.ToString, GetType(String)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnJack(), SP_AllSets.Fields.Jack.ToString, GetType(String)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnPrimaryNumber(), SP_AllSets.Fields.Primary_Number.ToString, GetType(String)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnSubscriberGUID(), SP_AllSets.Fields.SubscriberGUID.ToString, GetType(Guid)))
        dtf.Add(New Unique.Utilities.DBField(ws.TableOrViewName, ws.FnSwitchGUID(), SP_AllSets.Fields.SwitchGUID.ToString, GetType(Guid)))
        Return dtf
      End Function

    End Class

  End Class
End Namespace
