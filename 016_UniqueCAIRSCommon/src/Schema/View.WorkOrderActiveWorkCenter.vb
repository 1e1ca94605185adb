' Defines two database view schemas. Each builds its view's SELECT text and keeps a lazily built
' field collection. WorkOrderActiveWorkCenter lists the open, non-optional work-center assignments
' of work orders. Each row carries the work center's name and a display name for the user the
' assignment was sent to. WorkOrderListViewExpanded joins the work order table to its lookup
' tables, to that first view (by its name) and to work packages and projects. In both classes the
' SELECT list comes from CreateSelectClause over the cached fields, and field lookups go through
' that same cache by enum name.
Imports System.Text
Imports Unique
Imports Unique.CAIRS.Common.Types
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
    Partial Public Class View

#Region " WorkOrderActiveWorkCenter "
        Partial Public Class WorkOrderActiveWorkCenter
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Cache of the view's columns, filled on first use by GetFields and shared by
            ''' ViewFields, DataFields and ViewFieldItem. Nothing here clears it, so every later
            ''' call sees the same instance.
            ''' </summary>
            Private m_DbFields As DBFieldCollection

            ' constants and readonly fields
            Public Const ViewNameShared As String = "WorkOrderActiveWorkCenter"
            ''' <summary>
            ''' Each member name is also the column alias in the view and the key that ViewFieldItem
            ''' looks up, because GetFields registers every column under its member's ToString.
            ''' Renaming a member renames the view column.
            ''' </summary>
            Public Enum Fields
                Work_Center_Name
                WorkCenterGUID
                Time_Frame
                OrderGUID
                SentToUserGUID
                AssignedUser
            End Enum
            ''' <summary>
            ''' Produces the association table INNER JOIN work center on the work center GUID, then
            ''' LEFT OUTER JOIN user on the sent-to user GUID. It keeps only rows whose status is
            ''' Open and whose Optional_Stop is 0. The left join keeps assignments sent to no user,
            ''' or to a user with no matching row, with null user columns.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim s As New ViewSchema

                    'Instread a direct reference to Schema.View.WorkOrderActiveWorkCenter.CreateSelectClause, copy it in here
                    ' so we don't have default values built in.
                    Dim sbQuery As New StringBuilder(1500)
                    ' The SELECT list is taken from the same cached ViewFields collection that
                    ' GetFields builds, so the view's columns and the ViewFieldItem keys stay in
                    ' step.
                    sbQuery.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False))

                    sbQuery.Append(FROM)
                    sbQuery.Append(s.WorkOrderCenterAssoc.TableName)
                    sbQuery.Append(INNERJOIN)
                    sbQuery.Append(s.WorkCenter.TableName)
                    sbQuery.Append([ON])
                    sbQuery.Append(s.WorkOrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID, True))
                    sbQuery.Append("=")
                    sbQuery.Append(s.WorkCenter.Fn(WorkCenter.Fields.GUID, True))

                    sbQuery.Append(" LEFT OUTER JOIN ")
                    sbQuery.Append(s.UserMain.TableName)
                    sbQuery.Append([ON])
                    sbQuery.Append(s.WorkOrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID, True))
                    sbQuery.Append("=")
                    sbQuery.Append(s.UserMain.Fn(UserLookup.Fields.GUID, True))

                    sbQuery.Append(" WHERE (")
                    sbQuery.Append(s.WorkOrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status, True))
                    sbQuery.Append(EQUAL)
                    ' The enum is written as its numeric byte value, not its name, so the status
                    ' column is compared with a number.
                    sbQuery.Append(CByte(DTO.Table.WorkOrderMain.CurrentStatus.Open))
                    sbQuery.Append(") AND (")
                    sbQuery.Append(s.WorkOrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.Optional_Stop, True))
                    ' Optional_Stop is compared with the literal 0, so rows with any other value,
                    ' such as 1, drop out of the view.
                    sbQuery.Append(" = 0 ")
                    sbQuery.Append(")")

                    Return sbQuery.ToString


                End Get
            End Property
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Returns the enum member name unchanged, which is the column alias in the view. It
            ''' never adds a view prefix, unlike WorkOrderListViewExpanded.Fn.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Going through ViewFields builds the cache on demand, so this branch only
                    ' matters on the first call.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Fills m_DbFields directly and also returns it, so callers that assign the result
            ''' back store the same instance. Five columns map to source table columns, each renamed
            ''' to its enum name. The sixth is a computed CASE expression.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim s As New ViewSchema
                m_DbFields = New DBFieldCollection


                m_DbFields.Add(New DBField( _
                    s.WorkCenter.TableName, _
                    s.WorkCenter.Fn(WorkCenter.Fields.Work_Center_Name), _
                    WorkOrderActiveWorkCenter.Fields.Work_Center_Name.ToString, _
                    GetType(String)))

                m_DbFields.Add(New DBField( _
                    s.WorkOrderCenterAssoc.TableName, _
                    s.WorkOrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID), _
                    WorkOrderActiveWorkCenter.Fields.WorkCenterGUID.ToString, _
                    GetType(Guid)))

                m_DbFields.Add(New DBField( _
                    s.WorkOrderCenterAssoc.TableName, _
                    s.WorkOrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame), _
                    WorkOrderActiveWorkCenter.Fields.Time_Frame.ToString, _
                    GetType(Byte)))

                m_DbFields.Add(New DBField( _
                    s.WorkOrderCenterAssoc.TableName, _
                    s.WorkOrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID), _
                    WorkOrderActiveWorkCenter.Fields.OrderGUID.ToString, _
                    GetType(Guid)))


                m_DbFields.Add(New DBField( _
                    s.WorkOrderCenterAssoc.TableName, _
                    s.WorkOrderCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID), _
                    WorkOrderActiveWorkCenter.Fields.SentToUserGUID.ToString, _
                    GetType(Guid)))

                ' The user columns are table-qualified because the expression is placed verbatim
                ' in the SELECT list of a query that joins three tables.
                Dim sqlUser As String = SqlForAssignedUser( _
                        s.UserMain.Fn(UserLookup.Fields.Last_Name, True), _
                        s.UserMain.Fn(UserLookup.Fields.First_Name, True), _
                        s.UserMain.Fn(UserLookup.Fields.User_Name, True), _
                        s)

                ' The table name is empty because this column is an expression: DBField receives
                ' the CASE text instead of a source column name, with AssignedUser as its alias.
                m_DbFields.Add(New DBField("", _
                    sqlUser, _
                    WorkOrderActiveWorkCenter.Fields.AssignedUser.ToString, _
                    GetType(String)))


                Return m_DbFields
            End Function

            ''' <summary>
            ''' Holds one instance of each table schema the view reads, so table names and qualified
            ''' column names come from one place. A fresh instance is created for each query build
            ''' and each GetFields call.
            ''' </summary>
            Private Class ViewSchema
                Public WorkCenter As New WorkCenter
                Public WorkOrderCenterAssoc As New WorkOrderWorkCenterAssoc
                Public ActionKeys As New ActionKeyDefinition
                Public UserMain As New UserLookup


            End Class

            ''' <summary>
            ''' Builds a CASE expression. When last and first name are both not null, it yields last
            ''' name, a comma, then first name with no space: last name Lee and first name Ann give
            ''' Lee,Ann. If either name is null, it falls back to the user name. With no joined
            ''' user, every input is null, so the result is null.
            ''' </summary>
            Private Function SqlForAssignedUser(ByVal fnLastName As String, ByVal fnFirstName As String, ByVal fnUserName As String, ByVal sch As viewSchema) As String
                Dim sqlcase As New StringBuilder
                sqlcase.Append("CASE ")
                ' Append Case when...
                sqlcase.Append("WHEN " & fnLastName & " IS NOT NULL AND " & fnFirstName & " IS NOT NULL THEN " & fnLastName & " + ',' + " & fnFirstName & " ")
                'Append Else...
                sqlcase.Append("ELSE ")
                sqlcase.Append(fnUserName)
                sqlcase.Append(" END ")

                Return sqlcase.ToString
            End Function

            ''' <summary>
            ''' ViewName and TableOrViewName both return ViewNameShared, so the view is created and
            ''' described under one name.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Uses the same lazy cache as ViewFields, exposed through the data-definition
            ''' interface, so both properties return the very same collection.
            ''' </summary>
            Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property




            Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class
#End Region

#Region "WorkOrderListViewExpanded"

        ''' <remarks>TemplateID=CO_eb4bd98e-5f10-47f6-8965-a8ec85061b18</remarks>
        Partial Public Class WorkOrderListViewExpanded
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition
            Implements IClsDependentViews

            ''' <summary>
            ''' The same kind of lazy field cache as in WorkOrderActiveWorkCenter, built on first
            ''' access and then reused.
            ''' </summary>
            Private m_DbFields As DBFieldCollection

            Public Const ViewNameShared As String = "WorkOrderListViewExpanded"
            ''' <summary>
            ''' Tags the view with the WorkOrder action class. A new MetaSchemaProperties object is
            ''' created on every call.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim metaprop As New Meta.DBSchema.MetaSchemaProperties
                metaprop.ActionClass.Add("WorkOrder")

                Return metaprop
            End Function
            ''' <summary>
            ''' The work order table is the row source. The nested RIGHT OUTER JOINs toward switch,
            ''' creating user and workflow have ON clauses that close later in the text, and they
            ''' keep every work order even without a match. Site, organization, subscriber,
            ''' category, the active work center view, building, TCO and billing account are
            ''' left-joined. The active work center view can match several rows for one order, so a
            ''' work order can appear once per match.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim s As New QuerySchema
                    Dim strQuery As New StringBuilder(2500)

                    ' Uses the short CreateSelectClause overload, unlike
                    ' WorkOrderActiveWorkCenter, which passes its extra arguments explicitly.
                    strQuery.Append(CreateSelectClause(ViewFields, databaseType))

                    ' Placeholders are positional: argument k fills {k}, so inserting a table
                    ' means renumbering every later placeholder and argument. The site table
                    ' appears twice, once for the work order's site and once aliased as its name
                    ' plus _1 for the project's site. That is why the site GUID and resource
                    ' manager GUID are passed unqualified in {40} and {46}, and the text prefixes
                    ' them with the alias.
                    strQuery.Append( _
                        String.Format(" FROM {0} RIGHT OUTER JOIN" & vbCrLf & _
                        "                         {1} RIGHT OUTER JOIN" & vbCrLf & _
                        "                         {2} RIGHT OUTER JOIN" & vbCrLf & _
                        "                         {3} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {4} ON {5} = {6} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {7} ON {8} = {9} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {10} ON {11} = {12} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {13} ON {14} = {15} ON {16} = {17} ON " & vbCrLf & _
                        "                         {18} = {19} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {20} ON {21}  = {22} ON {23} = {24} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {25} ON {26} = {27} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {28} ON {29} = {30} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {31} ON {32} = {33} LEFT OUTER JOIN" & vbCrLf & _
                        "                         {34} RIGHT OUTER JOIN" & vbCrLf & _
                        "                         {35} INNER JOIN" & vbCrLf & _
                        "                         {36} AS {37}_1 ON {38} = {39}_1.{40} RIGHT OUTER JOIN" & vbCrLf & _
                        "                         {41} ON {42} = {43} ON {44} = {45}_1.{46} ON {47} = {48}", _
                        s.Switch.TableOrViewName, _
                        s.UserLookup.TableOrViewName, _
                        s.WorkFlow.TableOrViewName, _
                        s.WorkOrderMain.TableOrViewName, _
                        s.Site.TableOrViewName, _
                        s.WorkOrderMain.FnSiteGUID(True), _
                        s.Site.FnGUID(True), _
                        s.OrgData.TableOrViewName, _
                        s.WorkOrderMain.FnOrganizationGUID(True), _
                        s.OrgData.FnGUID(True), _
                        s.SubMain.TableOrViewName, _
                        s.WorkOrderMain.FnSubscriberGUID(True), _
                        s.SubMain.FnGUID(True), _
                        s.WorkOrderCategory.TableOrViewName, _
                        s.WorkOrderMain.FnWorkOrderCategoryGUID(True), _
                        s.WorkOrderCategory.FnGUID(True), _
                        s.WorkFlow.FnGUID(True), _
                        s.WorkOrderMain.FnWorkFlowGUID(True), _
                        s.UserLookup.FnGUID(True), _
                        s.WorkOrderMain.FnCreatedByUserGUID(True), _
                        s.WorkOrderActiveWorkCenterView.TableOrViewName, _
                        s.WorkOrderMain.FnGUID(True), _
                        s.WorkOrderActiveWorkCenterView.FnOrderGUID(True), _
                        s.Switch.FnGUID(True), _
                        s.WorkOrderMain.FnSwitchGUID(True), _
                        s.Building.TableOrViewName, _
                        s.WorkOrderMain.FnBuildingGUID(True), _
                        s.Building.FnGUID(True), _
                        s.TCOMain.TableOrViewName, _
                        s.WorkOrderMain.FnTCOGuid(True), _
                        s.TCOMain.FnGUID(True), _
                        s.BillingAcct.TableOrViewName, _
                        s.WorkOrderMain.FnAccountGUID(True), _
                        s.BillingAcct.FnGUID(True), _
                        s.ResourceManagerMain.TableOrViewName, _
                        s.WorkProject.TableOrViewName, _
                        s.Site.TableOrViewName, _
                        s.Site.TableOrViewName, _
                        s.WorkProject.FnSiteGUID(True), _
                        s.Site.TableOrViewName, _
                        s.Site.FnGUID(False), _
                        s.WorkPackage.TableOrViewName, _
                        s.WorkProject.FnGUID(True), _
                        s.WorkPackage.FnProjectGUID(True), _
                        s.ResourceManagerMain.FnGUID(True), _
                        s.Site.TableOrViewName, _
                        s.Site.FnResourceManagerGUID(False), _
                        s.WorkOrderMain.FnGUID(True), _
                        s.WorkPackage.FnOrderGUID(True)))

                    ' The last part of the text is resource manager RIGHT OUTER JOIN (project
                    ' INNER JOIN aliased site, RIGHT OUTER JOIN package). It is left-joined on
                    ' work order GUID equal to package order GUID. So work orders with no package
                    ' keep null project columns, and each matching package adds a row.
                    Return strQuery.ToString
                End Get
            End Property
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDatabaseView.ViewFields
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns the column alias via ViewFieldItem. With IncludeTableInName, it prefixes the
            ''' literal view name, so a field aliased X becomes WorkOrderListViewExpanded.X, which
            ''' matches ViewNameShared.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    '
                    ' DO NOT MODIFY THIS CODE
                    '
                    ' THIS CODE WAS GENERATED FOR YOU BY TEMPLATID
                    ' http://TemplatID.com
                    '
                    Dim str As String = ViewFieldItem(WhichField).NameInView
                    If IncludeTableInName Then
                        str = "WorkOrderListViewExpanded." & str
                    End If
                    Return str
                End Get
            End Property
            ''' <summary>
            ''' Looks up the entry by the enum member's name, so each Fields member needs a
            ''' collection entry keyed by exactly that name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As WorkOrderListViewExpanded.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)

                End Get


            End Property

        End Class

#End Region

    End Class

End Namespace
