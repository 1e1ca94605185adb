' Describes several database views over subscribers, TCO groups, resource managers, sites and toll
' ticket control numbers. Each view class here builds its column list lazily in ViewFields, caches
' it in m_DbFields, and serves later lookups from that cached collection. The lookups go by the
' alias names in the class's Fields or AdditionalFields enum. Where CreateViewSelectQueryText is
' present, it assembles the view's SELECT text from other schema classes' table and column names.
' SubCommandingOfficerResolved selects from the SubscribersTCOResolved view, so it depends on that
' view's column aliases, such as TCOGuidResolved, staying as they are.
Imports Unique.Remedy
Imports Unique.Utilities
Imports Newtonsoft.Json
Imports Infragistics.Documents
Imports Infragistics.Win.UltraWinGrid

Namespace Schema
Partial Public Class View
#Region "Cairs Common Views"
    Partial Public Class TCOSubMain
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each member's name is the alias under which GetFields registers a column and by which
        ''' ViewFieldItem finds it, so renaming a member changes the lookup key.
        ''' </summary>
        Public Enum Fields
            [GUID]
            Telephone_Control_Officer_Grp
            SubscriberGUID
            [Last_Name]
            [First_Name]
            [Email_Address]
            [Contact_Phone_Number]
            [Rank]

        End Enum
        ''' <summary>
        ''' Builds the column list by indexing the TCOMain, TCOSubscribers and SubscriberMain
        ''' schemas for their field definitions and re-registering each under this view's alias. It
        ''' writes m_DbFields directly as well as returning it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schTCOSub As New SubscriberMain
            Dim schTCO As New TCOMain
            Dim schTCOSubs As New TCOSubscribers
            m_DbFields = New DBFieldCollection
            ' The view's GUID is the TCO's GUID, not the subscriber's; the subscriber is
            ' identified by SubscriberGUID from the link table.
            m_DbFields.Add(schTCO(TCOMain.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schTCO(TCOMain.Fields.Telephone_Control_Officer_Group), Fields.Telephone_Control_Officer_Grp.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schTCOSubs(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schTCOSub(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schTCOSub(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schTCOSub(SubscriberMain.Fields.Email_Address), Fields.Email_Address.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schTCOSub(SubscriberMain.Fields.Contact_Phone_Number), Fields.Contact_Phone_Number.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schTCOSub(SubscriberMain.Fields.Rank), Fields.Rank.ToString, DBField.SqlAggregateType.none)
            Return m_DbFields
        End Function
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built once per instance; later calls return the same cached
                ' collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Goes through ViewFields so a lookup made before any other access still fills the
                ' cache.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' The key is the enum member's text, so Fields.Last_Name looks up the entry
                ' registered as "Last_Name".
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Both interface members resolve to the shared view name, so instances of the class agree
        ''' on it.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

    Partial Public Class RMSubMain
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Declares two custom relationships: SubscriberGUID to SubscriberMain's GUID and SiteGUID
        ''' to Site's GUID. It also declares First_Name, Last_Name and Email_Address, in that order,
        ''' as the display fields.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim theseProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            theseProperties.ActionClass.Add("Subscribers")

            theseProperties.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(ViewName, Fn(View.RMSubMain.Fields.SubscriberGUID), "SubscriberMain", SubscriberMain.Fields.GUID.ToString))
            theseProperties.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(ViewName, Fn(RMSubMain.Fields.SiteGUID), "Site", Site.Fields.GUID.ToString))

            theseProperties.PrimaryDisplayFieldList.Add(Fn(RMSubMain.Fields.First_Name))
            theseProperties.PrimaryDisplayFieldList.Add(Fn(RMSubMain.Fields.Last_Name))
            theseProperties.PrimaryDisplayFieldList.Add(Fn(RMSubMain.Fields.Email_Address))

            Return theseProperties
        End Function

        ''' <summary>
        ''' Member names are the aliases GetFields registers and the names Fn returns.
        ''' </summary>
        Public Enum Fields
            [GUID]
            Resource_Manager
            SubscriberGUID
            [Last_Name]
            [First_Name]
            [Email_Address]
            [Contact_Phone_Number]
            SiteGUID
            Site
        End Enum

        ''' <summary>
        ''' Produces SELECT &lt;fields&gt; FROM (RMSubscribers joined to SubscriberMain) RIGHT OUTER
        ''' JOIN (Site joined to ResourceManagerMain) ON RMSubscribers.RMGuid =
        ''' ResourceManagerMain.GUID. The resource-manager side is on the right of the outer join,
        ''' so resource managers with no subscribers still yield rows with empty subscriber columns.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim rms As New RMSubscribers
                Dim sub1 As New SubscriberMain
                Dim rm As New ResourceManagerMain
                Dim stemp As New Site
                ' 1500 is only the starting capacity; the builder grows if the text is longer.
                Dim sb As New System.Text.StringBuilder(1500)
                sb.Append(View.CreateSelectClause(ViewFields, databaseType))
                sb.Append(FROM)

                ' The inner join keeps only link rows whose subscriber exists in SubscriberMain.
                sb.Append(SQLInnerJoin(rms.TableName, rms.Fn(RMSubscribers.Fields.SubscriberGUID), sub1.TableName, sub1.Fn(SubscriberMain.Fields.GUID), True))
                sb.Append(RIGHTOUTERJOIN)
                ' Joins each resource manager to its sites through Site.ResourceManagerGUID. This
                ' group is the outer-preserved side of the RIGHTOUTERJOIN appended before it.
                sb.Append(SQLRightOuterJoin(stemp.TableName, stemp.Fn(Site.Fields.ResourceManagerGUID), rm.TableName, rm.Fn(ResourceManagerMain.Fields.GUID), True))
                ' This ON clause is what ties the two join groups together; without it the
                ' RIGHTOUTERJOIN above would have no condition.
                sb.Append([ON])
                sb.Append(rms.Fn(RMSubscribers.Fields.RMGuid, True))
                sb.Append(EQUAL)
                sb.Append(rm.Fn(ResourceManagerMain.Fields.GUID, True))

                Return sb.ToString
            End Get
        End Property
        ''' <summary>
        ''' The prefix is the literal "RMSubMain." rather than ViewName, so Fn(Fields.Site, True)
        ''' returns "RMSubMain.Site".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As RMSubMain.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("RMSubMain.", whichField.ToString)
                End If
                Return whichField.ToString
            End Get
        End Property
        ''' <summary>
        ''' Takes GUID and name from ResourceManagerMain, SubscriberGUID from the RMSubscribers link
        ''' table, and the person fields from SubscriberMain. It also adds the site's GUID and name,
        ''' which lets GetMetaProperties relate SiteGUID to Site.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schSub As New SubscriberMain
            Dim schRM As New ResourceManagerMain
            Dim schSite As New Site
            Dim sch As New RMSubscribers
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(schRM(ResourceManagerMain.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schRM(ResourceManagerMain.Fields.Resource_Manager), Fields.Resource_Manager.ToString, DBField.SqlAggregateType.none)
            ' Unlike its neighbours, this entry is added without an explicit aggregate argument.
            m_DbFields.Add(sch(RMSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
            m_DbFields.Add(schSub(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schSub(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schSub(SubscriberMain.Fields.Email_Address), Fields.Email_Address.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schSub(SubscriberMain.Fields.Contact_Phone_Number), Fields.Contact_Phone_Number.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schSite(Site.Fields.GUID), Fields.SiteGUID.ToString, DBField.SqlAggregateType.none)
            m_DbFields.Add(schSite(Site.Fields.Site), Fields.Site.ToString, DBField.SqlAggregateType.none)
            Return m_DbFields
        End Function
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fills the cache through ViewFields if needed, then looks the field up by the enum
        ''' member's name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As RMSubMain.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class
    Partial Public Class SubscriberManagerAssocList
        Implements IClsDatabaseView, IClsDataDefinition
        ''' <summary>
        ''' Only the Subscribers action class is declared; no relationships or display fields are
        ''' set here.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim theseProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            theseProperties.ActionClass.Add("Subscribers")
            Return theseProperties
        End Function

        ''' <summary>
        ''' Selects the view fields plus every SubscriberMain column, then left-joins the TCO and
        ''' resource-manager link tables on the subscriber's GUID. A subscriber with no links still
        ''' appears once with empty link columns. A subscriber with several TCO or RM links appears
        ''' once per combination.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get


                Dim schSMain As New SubscriberMain
                Dim schTCOSubs As New TCOSubscribers
                Dim schRMSubs As New RMSubscribers

                Dim sb As New System.Text.StringBuilder(1024)
                ' The extra arguments pass no value and then SubscriberMain's table name into the
                ' shared select-clause builder.
                sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, schSMain.TableName))
                sb.Append(",")
                sb.Append(schSMain.TableName)
                ' Appends ",<SubscriberMain table>.*" after the generated clause, so every
                ' SubscriberMain column is also selected.
                sb.Append(".*")

                sb.Append(FROM)
                ' The first join in the chain passes True; the second, which extends it from the
                ' same left table, passes False.
                sb.Append(
                    SQLLeftOuterJoin(schSMain.TableName, schSMain.Fn(SubscriberMain.Fields.GUID), schTCOSubs.TableName, schTCOSubs.Fn(TCOSubscribers.Fields.SubscriberGUID), True))
                sb.Append(
                    SQLLeftOuterJoin(schSMain.TableName, schSMain.Fn(SubscriberMain.Fields.GUID), schRMSubs.TableName, schRMSubs.Fn(RMSubscribers.Fields.SubscriberGUID), False))


                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Takes SubscriberMain's field enum because this view's base columns are SubscriberMain's.
        ''' With includeViewName it prefixes ViewName, for example "&lt;ViewName&gt;.Last_Name".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As SubscriberMain.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(Me.ViewName, ".", whichField.ToString)
                End If
                Return whichField.ToString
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
        ''' Starts from SubscriberMain's DBFields collection and adds the two link GUIDs to it under
        ''' the AdditionalFields aliases.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schSMain As New SubscriberMain
            Dim schTCOSubs As New TCOSubscribers
            Dim schRMSubs As New RMSubscribers

            m_DbFields = schSMain.DBFields

            ' The TCO link's TCOGUID is exposed as TCOIdentityGUID and the RM link's RMGuid as
            ' ResourceManagerIdentityGUID, matching the names AdditionalViewFieldItem and
            ' FnAdditional use.
            m_DbFields.Add(
                schTCOSubs(TCOSubscribers.Fields.TCOGUID), AdditionalFields.TCOIdentityGUID.ToString)

            m_DbFields.Add(
                schRMSubs(RMSubscribers.Fields.RMGuid), AdditionalFields.ResourceManagerIdentityGUID.ToString)
            Return m_DbFields
        End Function

        Public ReadOnly Property ViewFieldItem(ByVal whichField As SubscriberMain.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Looks up the two added link columns by their alias, for example
        ''' AdditionalFields.TCOIdentityGUID finds "TCOIdentityGUID".
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns only the bare alias; this class's FnAdditional has no view-name prefix option.
        ''' </summary>
        Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


        ''' <summary>
        ''' Each member's text is the alias used both in GetFields and in lookups.
        ''' </summary>
        Public Enum AdditionalFields
            TCOIdentityGUID
            ResourceManagerIdentityGUID
        End Enum
    End Class


    Partial Public Class SubscribersTCOResolved
        Implements IClsDatabaseView, IClsDataDefinition
        ''' <summary>
        ''' Only the Subscribers action class is declared for this view.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim theseProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            theseProperties.ActionClass.Add("Subscribers")
            Return theseProperties
        End Function

        ''' <summary>
        ''' Produces SELECT &lt;SubscriberMain&gt;.*, &lt;OrgTCOAssoc&gt;.TCOGUID as
        ''' TCOGuidResolved, &lt;OrgTCOAssoc&gt;.GUID as SubscriberManagerAssocGuid, then left-joins
        ''' OrgTCOAssoc on the subscriber's OrganizationGUID. Subscribers whose organization has no
        ''' TCO association keep a row with both added columns empty.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim schSub As New SubscriberMain
                Dim schOrgTCO As New OrgTCOAssoc

                Dim sb As New System.Text.StringBuilder(1024)
                sb.Append("SELECT ")
                sb.Append(schSub.TableName)
                sb.Append(".*")
                sb.Append(",")
                ' Uses the three-argument overload, so the resolved TCO here is simply the
                ' organization's TCO with no fallback.
                AddTCOGuidResolved(sb, FnAdditional(AdditionalFields.TCOGuidResolved), schOrgTCO)
                ' The organization's TCO association row the resolved TCO comes from.
                sb.Append(",")
                sb.Append(schOrgTCO.Fn(OrgTCOAssoc.Fields.GUID, True))
                sb.Append(" as ")
                sb.Append(FnAdditional(AdditionalFields.SubscriberManagerAssocGuid))
                sb.Append(FROM)
                ' Matching on OrgGUID means the TCO comes from the subscriber's organization, not
                ' from a subscriber-level link.
                sb.Append(SQLLeftOuterJoin(schSub.TableName, schSub.Fn(SubscriberMain.Fields.OrganizationGUID), schOrgTCO.TableName, schOrgTCO.Fn(OrgTCOAssoc.Fields.OrgGUID), True))
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Appends "&lt;OrgTCOAssoc&gt;.TCOGUID as &lt;alias&gt;" to the caller's builder with no
        ''' leading comma, so the caller must add separators.
        ''' </summary>
        Friend Shared Sub AddTCOGuidResolved(ByVal str As System.Text.StringBuilder, ByVal fnTCOGuidResolved As String, ByVal schOrgTCO As OrgTCOAssoc)
            str.Append(schOrgTCO.Fn(OrgTCOAssoc.Fields.TCOGUID, True))
            str.Append(" as ")
            str.Append(fnTCOGuidResolved)
        End Sub
        ''' <summary>
        ''' Appends a CASE that prefers fnOtherTCOGuid and falls back to the organization's TCO. For
        ''' example, with other = "X" and alias "R" it writes "CASE WHEN X IS NULL THEN
        ''' &lt;OrgTCOAssoc&gt;.TCOGUID ELSE X END AS R". A non-null X therefore wins even when the
        ''' organization has a TCO.
        ''' </summary>
        Friend Shared Sub AddTCOGuidResolved(ByVal str As System.Text.StringBuilder, ByVal fnOtherTCOGuid As String, ByVal fnTCOGuidResolved As String, ByVal schOrgTCO As OrgTCOAssoc)
            str.Append("CASE WHEN ")
            str.Append(fnOtherTCOGuid)
            str.Append(" IS NULL THEN ")
            str.Append(schOrgTCO.Fn(OrgTCOAssoc.Fields.TCOGUID, True))
            str.Append(" ELSE ")
            str.Append(fnOtherTCOGuid)
            str.Append(" END AS ")
            str.Append(fnTCOGuidResolved)
        End Sub
        ''' <summary>
        ''' Base columns are SubscriberMain's, so the field enum is SubscriberMain.Fields. With
        ''' includeViewName it prefixes this view's name, which SubCommandingOfficerResolved relies
        ''' on when it selects from this view.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As SubscriberMain.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(Me.ViewName, ".", whichField.ToString)
                End If
                Return whichField.ToString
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
        ''' The two added aliases must match those in CreateViewSelectQueryText, since both come
        ''' from AdditionalFields. Renaming a member changes the SQL alias and the field key
        ''' together.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schSub As New SubscriberMain
            Dim schOrgTCO As New OrgTCOAssoc

            m_DbFields = schSub.DBFields

            m_DbFields.Add(
                schOrgTCO(OrgTCOAssoc.Fields.TCOGUID), AdditionalFields.TCOGuidResolved.ToString)
            m_DbFields.Add(
                schOrgTCO(OrgTCOAssoc.Fields.GUID), AdditionalFields.SubscriberManagerAssocGuid.ToString)

            Return m_DbFields
        End Function

        Public ReadOnly Property ViewFieldItem(ByVal whichField As SubscriberMain.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fills the cache if needed and finds TCOGuidResolved or SubscriberManagerAssocGuid by
        ''' name.
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' SubCommandingOfficerResolved passes the bare form of TCOGuidResolved as the join column
        ''' of this view.
        ''' </summary>
        Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(Me.ViewName, ".", whichField.ToString)
                End If
                Return whichField.ToString
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


        ''' <summary>
        ''' These names become SQL aliases in this view's SELECT, so other views that select from it
        ''' depend on them.
        ''' </summary>
        Public Enum AdditionalFields
            TCOGuidResolved
            SubscriberManagerAssocGuid
        End Enum
    End Class

    Partial Public Class TollTicketControlNumbersTCO
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Declares two action classes, Organization and TollTicketMain, and no relationships.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim theseProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            theseProperties.ActionClass.Add("Organization")
            theseProperties.ActionClass.Add("TollTicketMain")

            Return theseProperties
        End Function

        ''' <summary>
        ''' Produces FROM (TollTicketMain joined to ControlNumbersAssigned) RIGHT OUTER JOIN
        ''' (TollTicketControlNumbers joined to TCOMain) ON assignment.Control_Number_Guid = control
        ''' number GUID. Every control number with a matching TCO appears, and its ticket columns
        ''' are empty when it has not been assigned to a ticket.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New System.Text.StringBuilder(1024)
                sb.Append(View.CreateSelectClause(ViewFields, databaseType))
                sb.Append(FROM)
                Dim schTiketControlnum As New TollTicketControlNumbers
                Dim schTCO As New TCOMain
                Dim schControlNumbAssigned As New ControlNumbersAssigned
                Dim schTicketMain As New TollTicketMain
                ' Links each ticket to the control-number assignments that reference it through
                ' TTMainGUID.
                sb.Append(SQLInnerJoin(schTicketMain.TableName, schTicketMain.Fn(TollTicketMain.Fields.GUID),
                schControlNumbAssigned.TableName, schControlNumbAssigned.Fn(ControlNumbersAssigned.Fields.TTMainGUID), True))
                sb.Append(RIGHTOUTERJOIN)
                ' Because this is an inner join, a control number whose TCOGuid has no TCOMain row
                ' is left out of the view.
                sb.Append(SQLInnerJoin(schTiketControlnum.TableName, schTiketControlnum.Fn(TollTicketControlNumbers.Fields.TCOGuid),
                schTCO.TableName, schTCO.Fn(TCOMain.Fields.GUID), True))
                ' This condition joins the ticket group to the control-number group; both groups
                ' must already be built before it.
                sb.Append([ON])
                sb.Append(schControlNumbAssigned.Fn(ControlNumbersAssigned.Fields.Control_Number_Guid, True))
                sb.Append(EQUAL)
                sb.Append(schTiketControlnum.Fn(TollTicketControlNumbers.Fields.GUID, True))

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other views, it builds each DBField explicitly from table, column, alias and
        ''' .NET type. It returns a new collection without touching m_DbFields, which ViewFields
        ''' then caches.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schTicketControlnum As New TollTicketControlNumbers
            Dim schTCO As New TCOMain
            Dim schControlNumbAssigned As New ControlNumbersAssigned
            Dim schTicketMain As New TollTicketMain
            Dim dbf As New DBFieldCollection
            dbf.Add(
                New DBField(
                    schTicketControlnum.TableName, schTicketControlnum.Fn(TollTicketControlNumbers.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))

            dbf.Add(New DBField(schTicketControlnum.TableName, schTicketControlnum.Fn(TollTicketControlNumbers.Fields.Control_Number, False), Fields.Control_Number.ToString, GetType(String)))
            ' Status is stored as a byte. The dropdown manager is built from the DTO Status type,
            ' so the column is tied to that type's values.
            Dim dt As New DBField(schTicketControlnum.TableName, schTicketControlnum.Fn(TollTicketControlNumbers.Fields.Status, False), Fields.Status.ToString, GetType(Byte))
            dt.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.TollTicketControlNumbers.Status))
            dbf.Add(dt)

            ' The TCO GUID carries TCOMain's GUID relationship, labelled "TCO".
            dbf.Add(New DBField(schTicketControlnum.TableName, schTicketControlnum.Fn(TollTicketControlNumbers.Fields.TCOGuid, False), Fields.TCOGuid.ToString, GetType(Guid), TCOMain.GUIDRelationship("TCO")))
            ' The column Date_Stamp_For_Delete_In_13_Months is exposed under the alias
            ' Control_Number_Date.
            dbf.Add(New DBField(schTicketControlnum.TableName, schTicketControlnum.Fn(TollTicketControlNumbers.Fields.Date_Stamp_For_Delete_In_13_Months, False), Fields.Control_Number_Date.ToString,
                    GetType(DateTime)))
            dbf.Add(New DBField(schTCO.TableName, schTCO.Fn(TCOMain.Fields.Telephone_Control_Officer_Group, False), Fields.TCO.ToString, GetType(String)))
            dbf.Add(New DBField(schTCO.TableName, schTCO.Fn(TCOMain.Fields.Control_Number_Qty_Requested, False), Fields.TCO_Control_Number_Qty.ToString, GetType(Integer)))


            ' These TollTicketMain columns come from the left side of the right outer join, so
            ' they are empty for unassigned control numbers.
            dbf.Add(New DBField(schTicketMain.TableName, schTicketMain.Fn(TollTicketMain.Fields.Closing_Operator_Number, False), Fields.Closing_Operator_Num.ToString, GetType(String)))
            dbf.Add(New DBField(schTicketMain.TableName, schTicketMain.Fn(TollTicketMain.Fields.Closing_Date_Time, False), Fields.Closing_Date_Time.ToString, GetType(DateTime)))
            dbf.Add(New DBField(schTicketMain.TableName, schTicketMain.Fn(TollTicketMain.Fields.IDNumber, False), Fields.Toll_Ticket_Number.ToString, GetType(String)))
            dbf.Add(New DBField(schTicketMain.TableName, schTicketMain.Fn(TollTicketMain.Fields.Toll_Ticket_Comments, False), Fields.Toll_Ticket_Comment.ToString, GetType(String)))
            Return dbf
        End Function
        ''' <summary>
        ''' The prefix is the literal "TollTicketControlNumbersTCO.", so Fn(Fields.TCO, True)
        ''' returns "TollTicketControlNumbersTCO.TCO".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As TollTicketControlNumbersTCO.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("TollTicketControlNumbersTCO.", whichField.ToString)
                End If
                Return whichField.ToString
            End Get
        End Property
        ''' <summary>
        ''' Caches the collection GetFields returns; GetFields itself does not set m_DbFields here.
        ''' </summary>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names are the aliases passed to the DBField constructors in GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            Control_Number
            Status
            TCOGuid
            Control_Number_Date
            TCO
            TCO_Control_Number_Qty
            Closing_Operator_Num
            Closing_Date_Time
            Toll_Ticket_Number
            Toll_Ticket_Comment
            Component
        End Enum
    End Class


    Partial Public Class SubCommandingOfficerResolved
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Only the Subscribers action class is declared for this view.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim theseProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            theseProperties.ActionClass.Add("Subscribers")
            Return theseProperties
        End Function

        ''' <summary>
        ''' Selects every column of the SubscribersTCOResolved view plus a resolved commanding
        ''' officer GUID. It inner-joins Site on the subscriber's SiteGUID and left-joins OrgData
        ''' and TCOMain. Subscribers without a matching site drop out, while a missing organization
        ''' or TCO only empties those columns.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schSub As New SubscribersTCOResolved
                Dim schOrg As New OrgData
                Dim schSiteStaging As New Site
                Dim schTCO As New TCOMain

                Dim sb As New System.Text.StringBuilder(1024)
                sb.Append("SELECT ")
                sb.Append(schSub.ViewName)
                sb.Append(".*")
                sb.Append(",")
                ' The CASE refers to OrgData, TCOMain and Site columns, so those tables must be
                ' joined in the FROM part below.
                AddCommandingOfficerGuidResolved(sb, FnAdditional(AdditionalFields.CommandingOfficerGuidResolved), schSub, schOrg, schTCO, schSiteStaging)
                sb.Append(FROM)
                ' This view is the inner-join partner, so it is selected by ViewName, not by a
                ' table name.
                sb.Append(SQLInnerJoin(schSiteStaging.TableName, schSiteStaging.Fn(Site.Fields.GUID), schSub.ViewName, schSub.Fn(SubscriberMain.Fields.SiteGUID), True))
                sb.Append(SQLLeftOuterJoin(schSub.ViewName, schSub.Fn(SubscriberMain.Fields.OrganizationGUID), schOrg.TableName, schOrg.Fn(OrgData.Fields.GUID), False))

                ' Joins TCOMain on the TCOGuidResolved alias that SubscribersTCOResolved computes,
                ' so the TCO comes from the subscriber's organization association.
                sb.Append(SQLLeftOuterJoin(schSub.ViewName, schSub.FnAdditional(SubscribersTCOResolved.AdditionalFields.TCOGuidResolved), schTCO.TableName, schTCO.Fn(TCOMain.Fields.GUID), False))
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Writes a CASE that takes the first non-null commanding officer, in order: subscriber,
        ''' organization, TCO, then site. For example, with the subscriber's value empty and the
        ''' organization's set, the organization's value is used even if the TCO and site also have
        ''' one. No leading comma is written, so the caller supplies separators.
        ''' </summary>
        Friend Shared Sub AddCommandingOfficerGuidResolved(ByVal str As System.Text.StringBuilder, ByVal fnCommandingOfficerGuidResolved As String, ByVal schSubscriber As SubscribersTCOResolved, ByVal schOrgData As OrgData, ByVal schTCO As TCOMain, ByVal schSite As Site)
            str.Append("CASE WHEN ")
            str.Append(schSubscriber.Fn(SubscriberMain.Fields.CommandingOfficerGUID, True))
            str.Append(" IS NOT NULL THEN ")
            str.Append(schSubscriber.Fn(SubscriberMain.Fields.CommandingOfficerGUID, True))
            str.Append(" WHEN ")
            str.Append(schOrgData.Fn(OrgData.Fields.CommandingOfficerGUID, True))
            str.Append(" IS NOT NULL THEN ")
            str.Append(schOrgData.Fn(OrgData.Fields.CommandingOfficerGUID, True))
            str.Append(" WHEN ")
            str.Append(schTCO.Fn(TCOMain.Fields.CommandingOfficerGUID, True))
            str.Append(" IS NOT NULL THEN ")
            str.Append(schTCO.Fn(TCOMain.Fields.CommandingOfficerGUID, True))
            ' Site's value is the final ELSE without a null check, so when all four are empty the
            ' result is still empty.
            str.Append(" ELSE ")
            str.Append(schSite.Fn(Site.Fields.CommandingOfficerGUID, True))
            str.Append(" END AS ")
            str.Append(fnCommandingOfficerGuidResolved)
        End Sub

        ''' <summary>
        ''' The subscriber columns come through SubscribersTCOResolved, so Fn with includeViewName
        ''' gives "&lt;ViewName&gt;.&lt;SubscriberMain field&gt;".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As SubscriberMain.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(Me.ViewName, ".", whichField.ToString)
                End If
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Builds the columns once and caches them in m_DbFields for later calls.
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
        ''' CommandingOfficerGuidResolved's text is the SQL alias of the CASE column built in
        ''' CreateViewSelectQueryText.
        ''' </summary>
        Public Enum AdditionalFields
            CommandingOfficerGuidResolved
            CommandingOfficer
        End Enum
    End Class
#End Region
End Class

End Namespace
