' Defines the WorkProjectFullApprovalStatus view and builds the SQL SELECT that creates it. The
' view's rows pair projects with their work packages, adding site, organization, building, dates
' and miscellaneous project columns. ViewFields lazily builds the column list through GetFields,
' which pulls fields from WorkProjectWithManagerRef, WorkPackageList and the Site, OrgData and
' Building tables. CreateViewSelectQueryText passes that list to CreateSelectClause, appends a
' computed ResourceManagerGUID column that prefers the switch's resource manager over the site's,
' and ends with a FROM clause joining those sources. Fn and ViewFieldItem map Fields members to
' column names and to field objects.
Imports Unique.DTO

Namespace Schema
Partial Public Class View
    Partial Public Class WorkProjectFullApprovalStatus
        Implements Utilities.IClsDataDefinition, IClsDependentViews, IClsDatabaseView

        ''' <summary>
        ''' Member names serve both as the keys in m_DbFields and as the column names Fn returns.
        ''' That is why GetFields can key one entry with Me.Fn(member) and another with
        ''' member.ToString and get the same result.
        ''' </summary>
        Public Enum Fields

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            GUID

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            Site

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Number

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkOrderMain
            ''' </summary>
            ''' <remarks></remarks>
            Order_Number

            ''' <summary>
            ''' System.Guid. 
            ''' Nullable.
            ''' Derived from table WorkOrderMain
            ''' </summary>
            ''' <remarks></remarks>
            OrderGUID

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table Site
            ''' </summary>
            ''' <remarks></remarks>
            ResourceManagerGUID

            ''' <summary>
            ''' String. 
            ''' Nullable.
            ''' Derived from table WorkOrderMain
            ''' </summary>
            ''' <remarks></remarks>
            Resource_Approval_Status

            ''' <summary>
            ''' String. 
            ''' Nullable.
            ''' Derived from table WorkOrderMain
            ''' </summary>
            ''' <remarks></remarks>
            Resource_Notes

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkOrderMain
            ''' </summary>
            ''' <remarks></remarks>
            Package_Name

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            Organization

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            Building

            ''' <summary>
            ''' System.DateTime. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            Open_Date

            ''' <summary>
            ''' System.DateTime. 
            ''' Nullable.
            ''' Derived from table WorkOrderMain
            ''' </summary>
            ''' <remarks></remarks>
            Close_Date

            ''' <summary>
            ''' System.Guid. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            SubscriberGUID

            ''' <summary>
            ''' String. 
            ''' Nullable.
            ''' Derived from table OrgData
            ''' </summary>
            ''' <remarks></remarks>
            Subscriber_Name

            ''' <summary>
            ''' System.Guid. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            SiteGUID

            ''' <summary>
            ''' System.Guid. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            OrganizationGUID

            ''' <summary>
            ''' System.Guid. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            BuildingGUID

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_1

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_2

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_3

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_4

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_5

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_6

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_7

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_8

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_9

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Miscellaneous_10

            ''' <summary>
            ''' System.DateTime. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Date_1

            ''' <summary>
            ''' System.DateTime. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Date_2

            ''' <summary>
            ''' System.DateTime. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Date_3

            ''' <summary>
            ''' System.DateTime. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Date_4

            ''' <summary>
            ''' System.DateTime. 
            ''' Nullable.
            ''' Derived from table WorkProject
            ''' </summary>
            ''' <remarks></remarks>
            General_Order_Date_5

            ' The package's activity (its action) and the project's name, by which 018 WorkOrderProjectResourceApproval sorts the approval summary.
            Activity
            ''' <summary>
            ''' Read from WorkProject's Alternate_Project_Name, while Activity reads Package_Action.
            ''' </summary>
            WorkOrderProjectName
        End Enum

        ''' <summary>
        ''' Does no setup; the field list is only built on the first use of ViewFields or
        ''' ViewFieldItem.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new property set on each call, whose action class list holds one entry.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("WorkOrder")
            Return props
        End Function

        ''' <summary>
        ''' Assembles the SELECT text in three parts: the column list from CreateSelectClause, the
        ''' computed ResourceManagerGUID column, then the FROM clause. The schema-name objects
        ''' supply table names and table-qualified column names (Fn...(True)). databaseType reaches
        ''' only CreateSelectClause, so the FROM text is identical for every database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim buildingSchema As New DTO.Table.Building.SchemaName
                Dim bmSchema As New DTO.View.WorkProjectWithManagerRef.SchemaName
                Dim siteSchema As New DTO.Table.Site.SchemaName
                Dim workPackageListSchema As New DTO.View.WorkPackageList.SchemaName
                Dim switchSchema As New DTO.Table.Switch.SchemaName
                Dim orgSchema As New DTO.Table.OrgData.SchemaName

                ' ResourceManagerGUID is handed to CreateSelectClause as a special field, apart
                ' from the plain columns. Its output column is written by the CASE expression
                ' appended on the next line.
                Dim specialFields As New Utilities.DBFieldCollection
                specialFields.Add(Me.ViewFieldItem(Fields.ResourceManagerGUID))
                Dim sb As New Text.StringBuilder(1024)
                sb.Append(Schema.View.CreateSelectClause(Me.ViewFields, databaseType, specialFields))
                ' Must follow the select list directly, because the returned text starts with a
                ' comma and ends with AS ResourceManagerGUID.
                sb.Append(CreateViewSelectQueryText_CreateSpecialField(Fields.ResourceManagerGUID))


                ' Read the nesting from the innermost ON outward. The manager view is inner-joined
                ' to Site on SiteGUID, so a project whose site has no row is dropped.
                ' WorkPackageList is right-joined on ProjectGUID, which gives one row per package
                ' and keeps package-less projects with NULL package columns. Switch is left-joined
                ' on SwitchGUID. OrgData is right-joined around that group on OrganizationGUID,
                ' which keeps every row of the group. Building is left-joined last. Placeholders
                ' must line up with the arguments, for example {4} = {5} is the manager view's
                ' SiteGUID against Site's GUID.
                sb.Append(String.Format(" FROM {0} RIGHT OUTER JOIN
                                 {1} RIGHT OUTER JOIN
                                 {2} INNER JOIN
                                 {3} ON {4} = {5} ON {6} = {7} LEFT OUTER JOIN
                                 {8} ON {9} = {10} ON {11}  = {12} LEFT OUTER JOIN
                                 {13} ON {14} = {15} ",
                                 orgSchema.TableOrViewName(),
                                 workPackageListSchema.TableOrViewName(),
                                 bmSchema.TableOrViewName(),
                                 siteSchema.TableOrViewName(),
                                 bmSchema.FnSiteGUID(True),
                                 siteSchema.FnGUID(True),
                                 workPackageListSchema.FnProjectGUID(True),
                                 bmSchema.FnGUID(True),
                                 switchSchema.TableOrViewName(),
                                 bmSchema.FnSwitchGUID(True),
                                 switchSchema.FnGUID(True),
                                 orgSchema.FnGUID(True),
                                 bmSchema.FnOrganizationGUID(True),
                                 buildingSchema.TableOrViewName(),
                                 bmSchema.FnBuildingGUID(True),
                                  buildingSchema.FnGUID(True)
                                 ))

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' GetFields calls this as Me.Fn(member) with no table name, so
        ''' Fn(Fields.General_Order_Date_3) returns General_Order_Date_3. Passing True prefixes the
        ''' view name and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeTableName As Boolean = False) As String
            Get
                If includeTableName Then
                    Return String.Concat(Me.ViewName, ".", whichField.ToString)
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Re-points only the fields of the manager view and WorkPackageList; the Site, OrgData and
        ''' Building fields are taken from the table schemas as they are. Each Fields member gets
        ''' one Add, keyed by its name, and the result is cached in m_DbFields as well as returned.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim projectmanagerref As New View.WorkProjectWithManagerRef()
            Dim bldg As New Building
            Dim st As New Site
            Dim org As New OrgData
            Dim wpl As New View.WorkPackageList
            Dim wom As New WorkOrderMain
            Dim wpal As New View.WorkProjectApprovalList
            ' Setting PermName to NameInView and TableName to the view's name makes these fields
            ' refer to the column as the source view exposes it. WorkPackageList's fields get the
            ' same treatment in the next block.
            With projectmanagerref
                For Each field In .ViewFields
                    field.PermName = field.NameInView
                    field.TableName = .ViewName
                Next
            End With
            With wpl
                For Each field In .ViewFields
                    field.PermName = field.NameInView
                    field.TableName = .ViewName
                Next
            End With

            m_DbFields = New Utilities.DBFieldCollection()
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.GUID), Fields.GUID.ToString)
            ' Site and ResourceManagerGUID both come from the Site table schema.
            ' ResourceManagerGUID is the field that CreateViewSelectQueryText passes on as
            ' special, and its column is emitted by the switch-or-site CASE.
            m_DbFields.Add(st(Site.Fields.Site), Fields.Site.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Number), Fields.General_Order_Number.ToString)
            ' Order number, order GUID, approval status, notes and package name come from
            ' WorkPackageList. They are NULL for a project with no package because of the right
            ' outer join.
            m_DbFields.Add(wpl.ViewFieldItem(WorkPackageList.Fields.Order_Number), Fields.Order_Number.ToString)
            m_DbFields.Add(wpl.ViewFieldItem(WorkPackageList.Fields.OrderGUID), Fields.OrderGUID.ToString)
            m_DbFields.Add(st(Site.Fields.ResourceManagerGUID), Fields.ResourceManagerGUID.ToString)
            m_DbFields.Add(wpl.ViewFieldItem(WorkPackageList.Fields.Resource_Approval_Status), Fields.Resource_Approval_Status.ToString)
            m_DbFields.Add(wpl.ViewFieldItem(WorkPackageList.Fields.Resource_Notes), Fields.Resource_Notes.ToString)
            ' Me.Fn(Fields.Package_Name) yields Package_Name, the same key
            ' Fields.Package_Name.ToString would give, because Fn without a table name returns the
            ' bare member name.
            m_DbFields.Add(wpl.ViewFieldItem(WorkPackageList.Fields.Package_Name), Me.Fn(Fields.Package_Name))
            m_DbFields.Add(org(OrgData.Fields.Organization_Name), Fields.Organization.ToString)
            m_DbFields.Add(bldg(Building.Fields.Building_Name), Fields.Building.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.Project_Open_Date), Fields.Open_Date.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.Project_Close_Date), Fields.Close_Date.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
            ' Subscriber_Name is not a WorkProject field, so it comes through the manager view's
            ' AdditionalViewFieldItem.
            m_DbFields.Add(projectmanagerref.AdditionalViewFieldItem(WorkProjectWithManagerRef.AdditionalFields.Subscriber_Name), Fields.Subscriber_Name.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.SiteGUID), Fields.SiteGUID.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
            ' The ten miscellaneous text fields and five date fields carry identical names in
            ' WorkProject.Fields and in this enum, so each key equals the source field's name.
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_1), Me.Fn(Fields.General_Order_Miscellaneous_1))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_2), Me.Fn(Fields.General_Order_Miscellaneous_2))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_3), Me.Fn(Fields.General_Order_Miscellaneous_3))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_4), Me.Fn(Fields.General_Order_Miscellaneous_4))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_5), Me.Fn(Fields.General_Order_Miscellaneous_5))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_6), Me.Fn(Fields.General_Order_Miscellaneous_6))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_7), Me.Fn(Fields.General_Order_Miscellaneous_7))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_8), Me.Fn(Fields.General_Order_Miscellaneous_8))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_9), Me.Fn(Fields.General_Order_Miscellaneous_9))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_10), Me.Fn(Fields.General_Order_Miscellaneous_10))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Date_1), Me.Fn(Fields.General_Order_Date_1))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Date_2), Me.Fn(Fields.General_Order_Date_2))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Date_3), Me.Fn(Fields.General_Order_Date_3))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Date_4), Me.Fn(Fields.General_Order_Date_4))
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Date_5), Me.Fn(Fields.General_Order_Date_5))
            ' Two project fields are renamed on the way in: Package_Action becomes Activity and
            ' Alternate_Project_Name becomes WorkOrderProjectName.
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.Package_Action), Fields.Activity.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.Alternate_Project_Name), Fields.WorkOrderProjectName.ToString)

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Returns extra select-list text for a field that is computed in SQL, or an empty string
        ''' for any other field, in which case appending it adds nothing. For ResourceManagerGUID it
        ''' emits a CASE that takes the switch's resource manager when present and the site's
        ''' otherwise. For example, a project whose SwitchGUID matches no Switch row gets NULL from
        ''' the left join and so falls back to its site's manager.
        ''' </summary>
        Private Function CreateViewSelectQueryText_CreateSpecialField(ByVal whichField As Fields) As String
            Dim switchSchema As New DTO.Table.Switch.SchemaName
            Dim siteSchema As New DTO.Table.Site.SchemaName

            Dim searchClause As String = ""
            If whichField = Fields.ResourceManagerGUID Then
                ' Both references are table-qualified with FnResourceManagerGUID(True) because
                ' Switch and Site each have a ResourceManagerGUID column. The alias is the member
                ' name, which matches the key GetFields used.
                searchClause = ", CASE WHEN " & switchSchema.FnResourceManagerGUID(True) & " IS NULL THEN " & siteSchema.FnResourceManagerGUID(True) & " ELSE " & switchSchema.FnResourceManagerGUID(True) & " END AS " & whichField.ToString
            End If

            Return searchClause

        End Function

#Region " Interface Implementation "

        ''' <summary>
        ''' Builds the collection on first access and returns the same cached instance afterwards.
        ''' It backs both the DataFields and the ViewFields interface members.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks the field up by the member's name, and builds the collection first if nothing has
        ''' touched ViewFields yet.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' One property serves both TableOrViewName and ViewName, so the two always agree.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Lists the two views the FROM clause reads from, the manager view and WorkPackageList, as
        ''' new instances on each call. The tables joined alongside them are not included.
        ''' </summary>
        Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim LView As New View.WorkProjectWithManagerRef
            Dim LView1 As New View.WorkPackageList
            Dim ReturnValue = New List(Of IClsDatabaseView)
            ReturnValue.Add(LView)
            ReturnValue.Add(LView1)
            Return ReturnValue

        End Function

#End Region

    End Class
End Class
End Namespace
