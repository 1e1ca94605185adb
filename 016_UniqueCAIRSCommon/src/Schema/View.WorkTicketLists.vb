' Describes several database views over work tickets, their notes and group links, and
' organizations, so the views can be created in the database and their columns looked up by enum.
' Each class builds its column list in GetFields. That list is cached in m_DbFields through
' ViewFields, and ViewFieldItem and AdditionalViewFieldItem read from the same cache. Lookups use
' an enum member's name as the key, so every added column must be registered under exactly that
' name. WorkTicketGroupAssocList builds on a WorkTicketList instance, taking both its columns and
' its view name. OrganizationPath instead writes a recursive query that builds a readable ancestry
' path for each organization.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase.Schema.Schema
Imports Unique.Utilities.DBField

Namespace Schema
Partial Public Class View


    Partial Public Class WorkTicketList
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseView, IClsDataDefinition

        Private Function GetFields() As DBFieldCollection
            ' Each schema object is created only to supply its DBField definitions. The WorkTicket
            ' columns form the base, and columns from the other tables are appended to them. Two
            ' separate SubscriberMain objects are used so the creating subscriber and the ticket's
            ' subscriber can be added as two distinct columns.
            Dim wt As New WorkTicket
            Dim wf As New WorkFlowMain
            Dim st As New Site
            Dim wc As New WorkTicketCategory
            Dim ws As New WorkTicketCustomStatus
            Dim wp As New WorkTicketGroup
            Dim ga As New WorkTicketGroupAssoc
            Dim gs As New WorkTicketSeverity
            Dim cb As New UserLookup
            Dim sm As New SubscriberMain
            Dim bd As New Building
            Dim oa As New OrgData
            Dim ba As New BillingAccount
            Dim ob As New SubscriberMain
            Dim tco As New TCOMain


            ' Each Add stores a joined column under the name of a WorkTicketList.AdditionalFields
            ' member. AdditionalViewFieldItem later uses that same name as its key, so the string
            ' here and the enum member must stay identical.
            With wt.DBFields
                .Add(st(Site.Fields.Site_Description), View.WorkTicketList.AdditionalFields.Site.ToString)
                .Add(wf(WorkFlowMain.Fields.WorkFlow_Name), View.WorkTicketList.AdditionalFields.Work_Flow.ToString)
                .Add(ga(WorkTicketGroupAssoc.Fields.GroupGUID), View.WorkTicketList.AdditionalFields.GroupGUID.ToString)
                .Add(wp(WorkTicketGroup.Fields.Work_Ticket_Group), View.WorkTicketList.AdditionalFields.Work_Ticket_Group.ToString)
                .Add(wp(WorkTicketGroup.Fields.Group_Priority), View.WorkTicketList.AdditionalFields.Group_Priority.ToString)
                .Add(ga(WorkTicketGroupAssoc.Fields.Priority_In_Group), View.WorkTicketList.AdditionalFields.Priority_In_Group.ToString)
                .Add(wp(WorkTicketGroup.Fields.Group_Category), View.WorkTicketList.AdditionalFields.Group_Category.ToString)
                .Add(wc(WorkTicketCategory.Fields.Work_Ticket_Category), View.WorkTicketList.AdditionalFields.Work_Ticket_Category.ToString)
                .Add(ws(WorkTicketCustomStatus.Fields.Work_Ticket_Custom_Status), View.WorkTicketList.AdditionalFields.Work_Ticket_Custom_Status.ToString)
                .Add(gs(WorkTicketSeverity.Fields.Work_Ticket_Severity), View.WorkTicketList.AdditionalFields.Work_Ticket_Severity.ToString)
                .Add(gs(WorkTicketSeverity.Fields.Severity_Priority), View.WorkTicketList.AdditionalFields.Severity_Priority.ToString)
                'username of subscriber or user
                .Add(cb(UserLookup.Fields.User_Name), View.WorkTicketList.AdditionalFields.Created_By_User.ToString)
                ' Both this column and Subscriber_Name below read SubscriberMain's User_Name. This
                ' one is built as a new DBField qualified with the table name held in
                ' mc_tnSubscriberRenamed rather than sm's own table name, so it refers to a
                ' differently named copy of the subscriber table and the two columns are not
                ' confused.
                .Add(New DBField(mc_tnSubscriberRenamed, sm.Fn(SubscriberMain.Fields.User_Name), View.WorkTicketList.AdditionalFields.Created_By_Subscriber.ToString, GetType(String)))
                .Add(bd(Building.Fields.Building_Name), View.WorkTicketList.AdditionalFields.Building_Name.ToString)
                .Add(oa(OrgData.Fields.Organization_Name), View.WorkTicketList.AdditionalFields.Organization_Name.ToString)
                .Add(ob(SubscriberMain.Fields.User_Name), View.WorkTicketList.AdditionalFields.Subscriber_Name.ToString)
                ' BillingAccount's column is fetched through DBFieldItem, whereas the other tables
                ' use their default indexer.
                .Add(ba.DBFieldItem(BillingAccount.Fields.Account_Number), View.WorkTicketList.AdditionalFields.Account_Number.ToString)
                .Add(tco(TCOMain.Fields.Telephone_Control_Officer_Group), View.WorkTicketList.AdditionalFields.TCO_Group_Name.ToString)
            End With

            ' The collection returned is the one all the Adds went into: the WorkTicket columns
            ' first, followed by the joined columns in the order they were added.
            Return wt.DBFields
        End Function 'GetFields

        ''' <summary>
        ''' Reaches the cache through ViewFields so that the first lookup triggers the lazy build.
        ''' The key is the enum member's name, for example WorkTicket.Fields.Order_Number gives
        ''' "Order_Number", so this relies on the base ticket columns being keyed by their
        ''' WorkTicket.Fields names.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As WorkTicket.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If

                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Same cached lookup as ViewFieldItem, but keyed by the names given to the joined columns
        ''' in GetFields, for example AdditionalFields.Site gives "Site".
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If

                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the plain column name, or qualifies it with the view name when asked. For
        ''' example, GroupGUID with IncludeViewInName True gives ViewName &amp; ".GroupGUID".
        ''' WorkTicketGroupAssocList uses the qualified form in its join condition.
        ''' </summary>
        Public ReadOnly Property FnAdditional(WhichField As AdditionalFields, Optional IncludeViewInName As Boolean = False) As String
            Get
                Dim NameString As String = WhichField.ToString

                If IncludeViewInName = True Then
                    NameString = String.Concat(ViewName, ".", NameString)
                End If
                Return NameString
            End Get
        End Property

        ''' <summary>
        ''' Serves both interfaces from ViewNameShared, so the instance name and the shared name can
        ''' never differ.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class '(WorkTicketList)

    ''' <summary>
    ''' View joining work ticket notes to the user or subscriber who created them
    ''' </summary>
    Partial Public Class WorkTicketNoteList
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Tags the view's metadata with the action class "WorkOrder". The group view and the
        ''' edit-by-group view do the same.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties()
            metaProps.ActionClass.Add("WorkOrder")
            Return metaProps
        End Function


        ''' <summary>
        ''' Builds the view's SELECT: the generated list of ViewFields, then every column of the
        ''' notes table, then two left outer joins to the subscriber and user tables. A note is kept
        ''' even when the subscriber join, the user join or both find no match; the name from an
        ''' unmatched side is null.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

            Get

                Dim wt As New WorkTicketNote
                Dim CreatedBy As New UserLookup
                Dim Subscriber As New SubscriberMain

                Dim strSB As New System.Text.StringBuilder(1500)

                strSB.Append(CreateSelectClause(ViewFields, databaseType, Nothing, wt.TableName, False, False, Nothing))
                ' Appends a comma and "<notes table>.*" after the generated list, so all raw note
                ' columns also appear in the view.
                strSB.Append(",")
                strSB.Append(wt.TableName)
                strSB.Append(".*")
                strSB.Append(FROM)
                ' Matches CreatedBySubscriberGUID to the subscriber's GUID. The next join matches
                ' CreatedByUserGUID to the user's GUID in the same way.
                strSB.Append(SQLLeftOuterJoin(wt.TableName, wt.Fn(WorkTicketNote.Fields.CreatedBySubscriberGUID), Subscriber.TableName, Subscriber.Fn(SubscriberMain.Fields.GUID), True, Nothing))
                strSB.Append(SQLLeftOuterJoin(wt.TableName, wt.Fn(WorkTicketNote.Fields.CreatedByUserGUID), CreatedBy.TableName, CreatedBy.Fn(UserLookup.Fields.GUID), False, Nothing))
                Return strSB.ToString
            End Get
        End Property


        ''' <summary>
        ''' A column of this view is named exactly after its WorkTicketNote.Fields member, with no
        ''' table prefix.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As WorkTicketNote.Fields) As String
            Get
                Return whichField.ToString
            End Get

        End Property
        ''' <summary>
        ''' Builds the field list on first access and reuses it afterwards, so GetFields runs at
        ''' most once per instance unless m_DbFields is cleared.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get

                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Adds two creator name columns to the note's own columns. Both source columns are called
        ''' User_Name, so giving them the separate keys User_Name and Subscriber_Name is what keeps
        ''' them apart.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection


            Dim WorkNote As New WorkTicketNote
            Dim CreatedBy As New UserLookup
            Dim Subscriber As New SubscriberMain

            With WorkNote.DBFields
                .Add(CreatedBy(UserLookup.Fields.User_Name), View.WorkTicketNoteList.AdditionalFields.User_Name.ToString)
                .Add(Subscriber(SubscriberMain.Fields.User_Name), View.WorkTicketNoteList.AdditionalFields.Subscriber_Name.ToString)
            End With

            Return WorkNote.DBFields
        End Function


        ''' <summary>
        ''' Cached lookup keyed by the WorkTicketNote.Fields member name, filling the cache through
        ''' ViewFields if it is empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As WorkTicketNote.Fields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Cached lookup keyed by an AdditionalFields member name, such as "Subscriber_Name".
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns only the bare column name. Unlike WorkTicketList.FnAdditional, it has no option
        ''' to prefix the view name.
        ''' </summary>
        Public ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Serves both interfaces from ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class ' WorkTicketNoteList



    ''' <summary>
    ''' View joining Work_Ticket to Work_Ticket_Group_Assoc to report on work tickets groups 
    ''' </summary>
    Partial Public Class WorkTicketGroupAssocList
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseView, IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties()
            metaProps.ActionClass.Add("WorkOrder")
            Return metaProps
        End Function

        ''' <summary>
        ''' Builds the view by inner joining the WorkTicketList view, not the raw ticket table, to
        ''' the group association table on ticket GUID = WorkTicketGUID. Tickets with no association
        ''' are therefore left out.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

            Get

                Dim wt As New View.WorkTicketList
                Dim ga As New WorkTicketGroupAssoc
                Dim strSB As New System.Text.StringBuilder(1500)


                ' The select list uses this view's fields, and the association table's ".*" is
                ' appended after it.
                strSB.Append(CreateSelectClause(ViewFields, databaseType, Nothing, ga.TableName, False, False, Nothing))
                strSB.Append(",")
                strSB.Append(ga.TableName)
                strSB.Append(".*")
                strSB.Append(FROM)
                strSB.Append(SQLInnerJoin(wt.ViewName, wt.Fn(WorkTicket.Fields.GUID), ga.TableName, ga.Fn(WorkTicketGroupAssoc.Fields.WorkTicketGUID), True, Nothing, False))
                ' The AND adds a second comparison to the join condition produced by SQLInnerJoin.
                strSB.Append([AND])
                ' Compares the association's GroupGUID, qualified with its table, to the
                ' WorkTicketList view's own GroupGUID, which FnAdditional qualifies as "<view
                ' name>.GroupGUID". Each view row is then paired only with the association row for
                ' the same group, not with every group association of that ticket.
                strSB.Append(SQLCompareFieldExpr(ga.Fn(WorkTicketGroupAssoc.Fields.GroupGUID, True), wt.FnAdditional(View.WorkTicketList.AdditionalFields.GroupGUID, True), False, "="))


                Return strSB.ToString
            End Get

        End Property

        ''' <summary>
        ''' A column is named exactly after its WorkTicketGroupAssoc.Fields member.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As WorkTicketGroupAssoc.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
        ''' <summary>
        ''' Lazy, cached field list shared by the two item lookups below.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get

                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Starts from the association table's columns and copies selected columns from the
        ''' WorkTicketList view. Each column is re-keyed under this class's AdditionalFields names.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim wf As New WorkTicketGroupAssoc
            Dim wt As New View.WorkTicketList
            ' Called on wt before any of its fields are read, so every field copied below is taken
            ' after this update has been applied.
            Utility.UpdateDbFieldsToReferenceCurrentTable(wt)

            ' get the group table fields and add the work ticket view fields
            With wf.DBFields
                ' Base ticket columns come through ViewFieldItem and joined columns through
                ' AdditionalViewFieldItem. Both read the same cached WorkTicketList collection.
                ' The unqualified AdditionalFields on the next lines resolves to this class's own
                ' enum.
                .Add(wt.ViewFieldItem(WorkTicket.Fields.Work_Ticket_Title), View.WorkTicketGroupAssocList.AdditionalFields.Work_Ticket_Title.ToString)
                .Add(wt.ViewFieldItem(WorkTicket.Fields.Order_Number), AdditionalFields.Order_Number.ToString)
                .Add(wt.ViewFieldItem(WorkTicket.Fields.SiteGUID), AdditionalFields.SiteGUID.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Site), View.WorkTicketGroupAssocList.AdditionalFields.Site.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Work_Flow), View.WorkTicketGroupAssocList.AdditionalFields.Work_Flow.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Work_Ticket_Category), View.WorkTicketGroupAssocList.AdditionalFields.Work_Ticket_Category.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Work_Ticket_Custom_Status), View.WorkTicketGroupAssocList.AdditionalFields.Work_Ticket_Custom_Status.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Work_Ticket_Severity), View.WorkTicketGroupAssocList.AdditionalFields.Work_Ticket_Severity.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Severity_Priority), View.WorkTicketGroupAssocList.AdditionalFields.Severity_Priority.ToString)
                'username of created by user or subscriber
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Created_By_User), View.WorkTicketGroupAssocList.AdditionalFields.Created_By_User.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Created_By_Subscriber), View.WorkTicketGroupAssocList.AdditionalFields.Created_By_Subscriber.ToString)
                'add organization and building(work location)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Building_Name), View.WorkTicketGroupAssocList.AdditionalFields.Building_Name.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Organization_Name), View.WorkTicketGroupAssocList.AdditionalFields.Organization_Name.ToString)
                'add the account of the subscriber

                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Subscriber_Name), View.WorkTicketGroupAssocList.AdditionalFields.Subscriber_Name.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.Account_Number), View.WorkTicketGroupAssocList.AdditionalFields.Account_Number.ToString)
                .Add(wt.AdditionalViewFieldItem(View.WorkTicketList.AdditionalFields.TCO_Group_Name), View.WorkTicketGroupAssocList.AdditionalFields.TCO_Group_Name.ToString)
            End With

            Return wf.DBFields
        End Function 'GetFields

        ''' <summary>
        ''' Cached lookup keyed by the WorkTicketGroupAssoc.Fields member name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As WorkTicketGroupAssoc.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Cached lookup keyed by this class's AdditionalFields names, which GetFields registered.
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare additional column name with no view prefix.
        ''' </summary>
        Public ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Serves both interfaces from ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


        ''' <summary>
        ''' These member names are the keys and column names given to the columns copied from
        ''' WorkTicketList. Renaming a member changes both the column name and the key that
        ''' AdditionalViewFieldItem looks up.
        ''' </summary>
        Public Enum AdditionalFields
            Order_Number
            SiteGUID
            Work_Ticket_Title
            Site
            Work_Flow
            Work_Ticket_Category
            Work_Ticket_Custom_Status
            Work_Ticket_Severity
            Severity_Priority
            Created_By_User
            Created_By_Subscriber
            Building_Name
            Organization_Name
            Subscriber_Name
            Account_Number
            TCO_Group_Name
        End Enum
    End Class '(WorkTicketGroupAssocList)

    Partial Public Class WorkTicketListEditByGroup
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Tags the metadata with the action class "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties()
            metaProps.ActionClass.Add("WorkOrder")
            Return metaProps
        End Function

        ''' <summary>
        ''' Joins the raw ticket table, not the WorkTicketList view, to the association table with
        ''' an inner join. A ticket in two groups therefore yields two rows, and a ticket in no
        ''' group yields none.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

            Get

                Dim wt As New WorkTicket
                Dim ga As New WorkTicketGroupAssoc
                Dim strSB As New System.Text.StringBuilder(1500)


                strSB.Append(CreateSelectClause(ViewFields, databaseType, Nothing, wt.TableName, False, False, Nothing))
                strSB.Append(",")
                strSB.Append(wt.TableName)
                strSB.Append(".*")
                strSB.Append(FROM)
                strSB.Append(SQLInnerJoin(wt.TableName, wt.Fn(WorkTicket.Fields.GUID), ga.TableName, ga.Fn(WorkTicketGroupAssoc.Fields.WorkTicketGUID), True, Nothing, False))

                Return strSB.ToString
            End Get

        End Property

        ''' <summary>
        ''' A column is named exactly after its WorkTicket.Fields member.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As WorkTicket.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
        ''' <summary>
        ''' Lazy, cached field list.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get

                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Adds the association's GroupGUID to the ticket columns, renamed WorkTicketGroupGUID so
        ''' it keeps a distinct key from the ticket's own columns.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection


            Dim wt As New WorkTicket
            Dim ga As New WorkTicketGroupAssoc

            With wt.DBFields
                .Add(ga(WorkTicketGroupAssoc.Fields.GroupGUID), View.WorkTicketListEditByGroup.AdditionalFields.WorkTicketGroupGUID.ToString)
            End With

            Return wt.DBFields
        End Function

        ''' <summary>
        ''' Cached lookup keyed by the WorkTicket.Fields member name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As WorkTicket.Fields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Cached lookup keyed by an AdditionalFields name, such as "WorkTicketGroupGUID".
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare additional column name.
        ''' </summary>
        Public ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Serves both interfaces from ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class '(WorkTicketListEditByGroup)


    Partial Public Class OrganizationPath
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Tags the metadata with the action class "Organization".
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties()
            metaProps.ActionClass.Add("Organization")
            Return metaProps
        End Function

        ''' <summary>
        ''' Get a collection containing the fields of the view
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            ' Builds a fresh collection rather than extending an OrgData collection, so the view
            ' exposes only these three columns.
            Dim colRet As New DBFieldCollection

            Dim oa As New OrgData
            With colRet
                .Add(oa(OrgData.Fields.GUID), OrganizationPath.Fields.GUID.ToString)
                .Add(oa(OrgData.Fields.Organization_Name), OrganizationPath.Fields.Organization_Name.ToString)
                ' The path column is defined against the view itself, with the same name for
                ' source and column, because it is computed by the query and exists in no table.
                .Add(New DBField(ViewNameShared, OrganizationPath.Fields.Organization_Get_Path.ToString, OrganizationPath.Fields.Organization_Get_Path.ToString, GetType(String)))
            End With

            Return colRet
        End Function ' GetFields

        ''' <summary>
        ''' Lazy, cached field list.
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
        ''' Cached lookup keyed by the OrganizationPath.Fields member name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As OrganizationPath.Fields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Writes a recursive common table expression. databaseType is not consulted, so the same
        ''' text is produced for every type. Its column list must match the three columns selected
        ''' in both halves of the UNION ALL.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

            Get
                Dim strSB As New System.Text.StringBuilder(1024)
                Dim org As New OrgData

                strSB.Append("WITH OrganizationPathCTE(")
                strSB.Append(OrganizationPath.Fields.GUID.ToString)
                strSB.Append(",")
                strSB.Append(OrganizationPath.Fields.Organization_Name.ToString)
                strSB.Append(",")
                strSB.Append(OrganizationPath.Fields.Organization_Get_Path.ToString)
                strSB.Append(")")
                strSB.Append([AS])

                strSB.Append("(")

                ' Anchor rows are the organizations whose ParentGUID is null, and each root's path
                ' is just its own name. Only organizations whose parent chain leads to such a root
                ' ever appear in the view.
                strSB.Append([SELECT])
                strSB.Append(org.Fn(OrgData.Fields.GUID))
                strSB.Append(",")
                strSB.Append(org.Fn(OrgData.Fields.Organization_Name))
                strSB.Append(",")
                ' The name is cast to VARCHAR(MAX) here and in the recursive part because SQL
                ' Server requires a column of a recursive CTE to have the same type in the anchor
                ' and the recursive member.
                strSB.Append("CAST(")
                strSB.Append(org.Fn(OrgData.Fields.Organization_Name))
                strSB.Append(" AS VARCHAR(MAX)) AS ")
                strSB.Append(OrganizationPath.Fields.Organization_Get_Path.ToString)

                strSB.Append(FROM)
                strSB.Append(org.TableName)
                strSB.Append(WHERE)
                strSB.Append(org.Fn(OrgData.Fields.ParentGUID))
                strSB.Append(" IS NULL")

                strSB.Append(UNIONALL)

                strSB.Append([SELECT])
                ' "child" is prefixed to the table-qualified name, so with table T the column
                ' reads childT.GUID. This matches the " AS childT" alias added below.
                strSB.Append(String.Concat("child", org.Fn(OrgData.Fields.GUID, True)))
                strSB.Append(",")
                strSB.Append(String.Concat("child", org.Fn(OrgData.Fields.Organization_Name, True)))
                strSB.Append(",")
                ' Extends the parent's path with the child's name. The separator is '^' when
                ' parent and child have the same Organization_Level and '>' otherwise. For
                ' example, root A with child B at another level gives "A>B", and then C under B at
                ' B's level gives "A>B^C".
                strSB.Append("CASE ")
                strSB.Append(String.Concat("parent", org.Fn(OrgData.Fields.Organization_Level, True)))
                strSB.Append(" WHEN ")
                strSB.Append(String.Concat("child", org.Fn(OrgData.Fields.Organization_Level, True)))
                strSB.Append(" THEN CAST(")
                ' Left unqualified, this refers to the CTE's path column, which only the CTE
                ' provides.
                strSB.Append(OrganizationPath.Fields.Organization_Get_Path.ToString)
                strSB.Append("+'^'+")
                strSB.Append(String.Concat("child", org.Fn(OrgData.Fields.Organization_Name, True)))
                strSB.Append(" AS VARCHAR(MAX))")
                strSB.Append(" ELSE ")
                strSB.Append("CAST(")
                strSB.Append(OrganizationPath.Fields.Organization_Get_Path.ToString)
                strSB.Append("+'>'+")
                strSB.Append(String.Concat("child", org.Fn(OrgData.Fields.Organization_Name, True)))
                strSB.Append(" AS VARCHAR(MAX))")
                strSB.Append(" END AS ")
                strSB.Append(OrganizationPath.Fields.Organization_Get_Path.ToString)

                ' Each child is joined to its parent row and then to the CTE row for that parent,
                ' so a child is reached only after its parent's path exists. Recursion stops when
                ' a level adds no new rows.
                strSB.Append(FROM)
                strSB.Append(org.TableName)
                strSB.Append(String.Concat(" AS child", org.TableName))
                strSB.Append(INNERJOIN)
                strSB.Append(org.TableName)
                strSB.Append(String.Concat(" AS parent", org.TableName))
                strSB.Append([ON])
                strSB.Append(String.Concat("child", org.Fn(OrgData.Fields.ParentGUID, True)))
                strSB.Append(EQUAL)
                strSB.Append(String.Concat("parent", org.Fn(OrgData.Fields.GUID, True)))
                strSB.Append(INNERJOIN)
                strSB.Append("OrganizationPathCTE")
                strSB.Append([ON])
                strSB.Append(String.Concat("parent", org.Fn(OrgData.Fields.GUID, True)))
                strSB.Append(EQUAL)
                strSB.Append(String.Concat("OrganizationPathCTE.", org.Fn(OrgData.Fields.GUID)))

                strSB.Append(CLOSEPAR)

                ' The outer SELECT returns every row the recursion produced, one per reachable
                ' organization.
                strSB.Append([SELECT])
                strSB.Append("*")
                strSB.Append(FROM)
                strSB.Append("OrganizationPathCTE")

                Return strSB.ToString
            End Get

        End Property

        ''' <summary>
        ''' The optional prefix is the literal "OrganizationPath.", not the value of ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As OrganizationPath.Fields, Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("OrganizationPath.", whichField.ToString)
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Serves both interfaces from ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


    End Class

    ''' <summary>
    ''' View listing the descendant organizations of each parent organization
    ''' </summary>
    Partial Public Class OrganizationDescendantList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Tags the metadata with the action class "Organization".
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties()
            metaProps.ActionClass.Add("Organization")
            Return metaProps
        End Function

        ''' <summary>
        ''' All four columns are declared against the view with Nothing as their source field name,
        ''' so none maps to a table column. The GUID columns are typed as Guid and the name columns
        ''' as String.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim colRet As New DBFieldCollection
            Dim orgDataTable As New OrgData

            With colRet
                .Add(New DBField(ViewNameShared, Nothing, OrganizationDescendantList.Fields.ParentOrganizationGUID.ToString, GetType(System.Guid)))
                .Add(New DBField(ViewNameShared, Nothing, OrganizationDescendantList.Fields.ChildOrganizationGUID.ToString, GetType(System.Guid)))
                .Add(New DBField(ViewNameShared, Nothing, OrganizationDescendantList.Fields.ParentOrganizationName.ToString, GetType(String)))
                .Add(New DBField(ViewNameShared, Nothing, OrganizationDescendantList.Fields.ChildOrganizationName.ToString, GetType(String)))
            End With

            Return colRet
        End Function ' GetFields


    End Class

End Class
End Namespace
