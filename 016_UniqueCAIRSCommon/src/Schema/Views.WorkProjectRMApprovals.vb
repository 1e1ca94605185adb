' Builds the SQL text and field lists for four database views about resource-manager (RM) approval
' of work projects and their packages. WorkProjectRMApprovalList groups each project's packages
' and counts them by approval status, taking the project's RM from its switch or else from its
' site. WorkProjectRMApprovalStatus reads those counts back, folds them into one project status,
' and adds the notes from the approval table. WorkPackageRMApprovalDetailList pairs each approval
' row with its associated packages, and WorkProjectFullApprovalList joins every sited project to
' the first view and to WorkProjectApprovalList. Each class caches its field collection in
' m_DbFields on first use, and the SELECT text names computed columns after Fields enum members,
' so renaming a member renames a view column.
Option Strict On
Option Explicit On
Imports System.Text
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Schema.TableSchema
Imports Unique.CAIRS.Common.Schema.Account
Imports Unique.CAIRS.Common.Schema.WorkOrder
Imports Unique.CAIRS.Common.Schema.Project
Imports Unique.CAIRS.Common.Schema.ResourceManagement
Namespace Schema
Partial Public Class View
    ''' <summary>Provided the approval status of each project's RM assigned to the project's site.</summary>
    ''' <remarks>This view might only work between Resource Managers but not between RM's and their corresponding Resources.</remarks>
    Partial Public Class WorkProjectRMApprovalList
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews
        ''' <summary>The packages' counts are read from WorkPackageList, which no field names as its table.</summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            ' Returns a fresh WorkPackageList instance, the only view this class reports as a
            ' dependency.
            Return New List(Of IClsDatabaseView) From {New WorkPackageList}
        End Function
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Fresh schema instances are used only to produce table, view and column names for
                ' the SQL text.
                Dim rmPro As New WorkProjectWithManagerRef
                Dim schPackage As New WorkPackageList

                Dim schSite As New Site
                Dim schSwitch As New Switch
                Dim schRM As New ResourceManagerMain
                Dim schBldg As New Building
                Dim schOrg As New OrgData

                Dim strView As New StringBuilder(1024)

                Dim totalFields As New DBFieldCollection
                ' These six fields are not plain source columns; each one is appended below as its
                ' own CASE or SUM expression, after the clause built from ViewFields.
                totalFields.Add(Me.ViewFieldItem(Fields.Total_Approved))
                totalFields.Add(Me.ViewFieldItem(Fields.Total_No_Approval_Needed))
                totalFields.Add(Me.ViewFieldItem(Fields.Total_Pending))
                totalFields.Add(Me.ViewFieldItem(Fields.Total_Rejected))
                totalFields.Add(Me.ViewFieldItem(Fields.Resource_Manager))
                totalFields.Add(Me.ViewFieldItem(Fields.ResourceManagerGUID))
                ' The trailing comma joins this clause to the first computed column; each later
                ' computed column is preceded by its own comma.
                strView.Append(CreateSelectClause(Me.ViewFields, databaseType, totalFields, Nothing, False, False, Nothing))
                strView.Append(","c)
                strView.Append(Me.CreateViewSelectQueryText_CreateSpecialField(Fields.Resource_Manager, rmPro, schPackage))
                strView.Append(","c)
                strView.Append(Me.CreateViewSelectQueryText_CreateSpecialField(Fields.ResourceManagerGUID, rmPro, schPackage))
                strView.Append(","c)
                strView.Append(Me.CreateViewSelectQueryText_CreateSpecialField(Fields.Total_Approved, rmPro, schPackage))
                strView.Append(","c)
                strView.Append(Me.CreateViewSelectQueryText_CreateSpecialField(Fields.Total_No_Approval_Needed, rmPro, schPackage))
                strView.Append(","c)
                strView.Append(Me.CreateViewSelectQueryText_CreateSpecialField(Fields.Total_Pending, rmPro, schPackage))
                strView.Append(","c)
                strView.Append(Me.CreateViewSelectQueryText_CreateSpecialField(Fields.Total_Rejected, rmPro, schPackage))
                strView.Append(FROM)
                ' The query starts from the package view, so each package is one input row, and
                ' the project's totals are sums over those rows.
                strView.Append(schPackage.ViewName)

                'At least 1 Package must be assigned to a Project
                strView.Append(INNERJOIN)
                ' The project is inner-joined to its site, so a project whose SiteGUID matches no
                ' site row is dropped from the view.
                strView.Append(SQLInnerJoin(rmPro.ViewName, rmPro.Fn(WorkProject.Fields.SiteGUID, False), schSite.TableName, schSite.Fn(Site.Fields.GUID, False), True, Nothing, False))
                strView.Append([ON])
                ' This ON closes the join from packages to the project and site pair: each package
                ' attaches to the project named by its ProjectGUID.
                strView.Append(schPackage.Fn(WorkPackageList.Fields.ProjectGUID, True))
                strView.Append(EQUAL)
                strView.Append(rmPro.Fn(WorkProject.Fields.GUID, True))

                'Buildings and Organizations assigned to a Project may not exist
                strView.Append(SQLLeftOuterJoin(rmPro.ViewName, rmPro.Fn(WorkProject.Fields.BuildingGUID, False), schBldg.TableName, schBldg.Fn(Building.Fields.GUID, False), False, Nothing))
                ' Both are left joins on the project, so Building_Name and Organization_Name are
                ' null when the project has none.
                strView.Append(SQLLeftOuterJoin(rmPro.ViewName, rmPro.Fn(WorkProject.Fields.OrganizationGUID, False), schOrg.TableName, schOrg.Fn(OrgData.Fields.GUID, False), False, Nothing))

                'The RM assigned to the Project's Site/Switch is determined below.
                strView.Append(SQLLeftOuterJoin(schSite.TableName, schSite.Fn(Site.Fields.ResourceManagerGUID, False), schRM.TableName, schRM.Fn(ResourceManagerMain.Fields.GUID, False), False, TnRMRenamed(schRM)))
                ' The site's RM was joined above under the alias from TnRMRenamed, which leaves
                ' the bare RM table name for the switch's RM joined here; both are outer joins, so
                ' a project keeps its rows when its site or switch has no RM.
                strView.Append(" LEFT OUTER JOIN ")
                strView.Append(schRM.TableName)
                ' Inside this outer join, the switch is inner-joined to its RM, so a switch
                ' without a matching RM contributes nothing and its RM columns stay null.
                strView.Append(SQLInnerJoin(schRM.TableName, schRM.Fn(ResourceManagerMain.Fields.GUID, False), schSwitch.TableName, schSwitch.Fn(Switch.Fields.ResourceManagerGUID, False), False, Nothing, False))
                strView.Append([ON])
                ' The switch and RM pair attaches to the project through the project's SwitchGUID.
                strView.Append(rmPro.Fn(WorkProject.Fields.SwitchGUID, True))
                strView.Append(EQUAL)
                strView.Append(schSwitch.Fn(Switch.Fields.GUID, True))

                ' The grouping collapses a project's packages into one row, which is what lets the
                ' SUM columns count per project.
                strView.Append(CreateGroupByClause(Me.ViewFields, databaseType, Nothing))

                ' These four columns are read outside any aggregate by the Resource_Manager and
                ' ResourceManagerGUID CASE expressions, and SQL requires every such column in a
                ' grouped query to appear in the GROUP BY.
                strView.Append(","c)
                strView.Append(schSite.Fn(Site.Fields.ResourceManagerGUID, True))
                strView.Append(","c)
                strView.Append(schSwitch.Fn(Switch.Fields.ResourceManagerGUID, True))
                strView.Append(","c)
                strView.Append(schRM.Fn(ResourceManagerMain.Fields.Resource_Manager, True))
                strView.Append(","c)
                strView.Append(TnRMRenamed(schRM))
                strView.Append("."c)
                strView.Append(schRM.Fn(ResourceManagerMain.Fields.Resource_Manager, False))
                Return strView.ToString()
            End Get
        End Property
        ''' <summary>
        ''' Returns one computed select column for whichField, aliased with the enum member's name.
        ''' The two RM fields prefer the switch's RM over the site's. Every other field becomes a
        ''' SUM over the project's packages that adds 1 for each package whose status maps to that
        ''' field, and 0 otherwise.
        ''' </summary>
        Private Function CreateViewSelectQueryText_CreateSpecialField(whichField As Fields, schProject As WorkProjectWithManagerRef,
                                                                      schPackage As WorkPackageList) As String
            Dim strSP As String
            If whichField = Fields.ResourceManagerGUID Then
                Dim schSwitch As New Switch
                Dim schSite As New Site
                Dim fnSwitchGUID As String = schSwitch.Fn(Switch.Fields.ResourceManagerGUID, True)
                Dim fnSiteGUID As String = schSite.Fn(Site.Fields.ResourceManagerGUID, True)
                ' The switch's RM wins: if the switch RM GUID is null (no switch, or no RM on it),
                ' the site's RM GUID is used, which may itself be null.
                strSP = "CASE WHEN " & fnSwitchGUID & " IS NULL THEN " & fnSiteGUID & " ELSE " & fnSwitchGUID & " END AS " & whichField.ToString()

            ElseIf whichField = Fields.Resource_Manager Then
                Dim schRM As New ResourceManagerMain
                Dim fnCol1 As String = schRM.Fn(ResourceManagerMain.Fields.Resource_Manager, True)
                ' The site's RM name is read through the aliased copy of the RM table, and the
                ' switch's RM name through the bare table name.
                Dim fnCol2 As String = TnRMRenamed(schRM) & "." & schRM.Fn(ResourceManagerMain.Fields.Resource_Manager, False)
                ' As with the GUID, the switch RM's name is used when present, and otherwise the
                ' site RM's name from the aliased table.
                strSP = "CASE WHEN " & fnCol1 & " IS NULL THEN " & fnCol2 & " ELSE " & fnCol1 & " END AS " & whichField.ToString()
            Else
                ' Only the Total_No_Approval_Needed column counts NotNeeded packages; for every
                ' other total, that branch adds 0.
                Dim setValue As String = If(whichField = Fields.Total_No_Approval_Needed, "1", "0")
                Dim fnStatus As String = schPackage.Fn(WorkPackageList.Fields.Resource_Approval_Status, True)
                ' Example: packages with statuses NotNeeded, Sent, Declined, plus one whose status
                ' is null or any other value give No_Approval_Needed 1, Approved 1, Rejected 1 and
                ' Pending 1; a null status matches no WHEN because comparing null gives no true,
                ' so it falls to ELSE.
                strSP = "SUM(CASE" _
                            & " WHEN " & fnStatus & EQUAL & CInt(WorkPackageList.RMApprovalStatus.NotNeeded).ToString() _
                            & " THEN " & setValue _
                            & " WHEN " & fnStatus & EQUAL & CInt(WorkPackageList.RMApprovalStatus.Sent).ToString() _
                            & " THEN " & If(whichField = Fields.Total_Approved, "1", "0") _
                            & " WHEN " & fnStatus & EQUAL & CInt(WorkPackageList.RMApprovalStatus.Declined).ToString() _
                            & " THEN " & If(whichField = Fields.Total_Rejected, "1", "0") _
                            & " ELSE " & If(whichField = Fields.Total_Pending, "1", "0") _
                        & " END) AS " & whichField.ToString()
            End If
            Return strSP
        End Function

        ''' <summary>As in the ResourceManagers' Table_1 table.</summary>
        Private Function TnRMRenamed(schRM As ResourceManagerMain) As String
            ' Returns the alias for the second copy of the RM table, which holds the site's RM: a
            ' table named T gives T_1. The FROM clause and the SELECT expressions both call this
            ' so the two spellings agree.
            Return schRM.TableName & "_1"
        End Function

#Region "Field Definitions"
        ''' <summary>
        ''' Returns the view column name for whichField, which is the enum member's name, optionally
        ''' prefixed with ViewName and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeTableName As Boolean = False) As String
            Get
                If includeTableName Then
                    Return ViewName & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property
        ''' <summary>
        ''' Field cache, filled once by GetFields on the first access through ViewFields or
        ''' ViewFieldItem and never reset afterwards.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>Primary default field list. (read-only)</summary>
        Private Function GetFields() As DBFieldCollection
            ' Fresh instances are used because their field objects are changed below.
            Dim schProject As New WorkProjectWithManagerRef
            Dim schPackage As New WorkPackageList
            For Each field As DBField In schPackage.ViewFields
                ' Repoints each source field to its view column name and owning view, so the
                ' generated SQL reads these columns from the package and project views rather than
                ' from their base tables.
                field.PermName = field.NameInView
                field.TableName = schPackage.ViewName
            Next field
            For Each field As DBField In schProject.ViewFields
                field.PermName = field.NameInView
                field.TableName = schProject.ViewName
            Next field
            m_DbFields = New DBFieldCollection

            Dim schSite As New Site
            Dim schSwitch As New Switch
            Dim schRM As New ResourceManagerMain

            Dim schBldg As New Building
            Dim schOrg As New OrgData

            ' Project identity and descriptive columns are marked Group; these are the columns
            ' passed to CreateGroupByClause through ViewFields.
            m_DbFields.Add(schProject.ViewFieldItem(WorkProject.Fields.GUID),
                           Fields.GUID.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)
            m_DbFields.Add(schProject.ViewFieldItem(WorkProject.Fields.General_Order_Number),
                           Fields.Request_Number.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)
            m_DbFields.Add(schProject.ViewFieldItem(WorkProject.Fields.Project_Open_Date),
                           Fields.Open_Date.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)
            m_DbFields.Add(schProject.ViewFieldItem(WorkProject.Fields.Project_Close_Date),
                           Fields.Close_Date.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)
            m_DbFields.Add(schProject.ViewFieldItem(WorkProject.Fields.SubscriberGUID),
                           Fields.SubscriberGUID.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)
            ' Both RM columns are marked Split; their values are written by the CASE expressions
            ' from CreateViewSelectQueryText_CreateSpecialField, and their source columns are
            ' grouped explicitly at the end of the query.
            m_DbFields.Add(schSwitch(Switch.Fields.ResourceManagerGUID),
                           Fields.ResourceManagerGUID.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schRM(ResourceManagerMain.Fields.Resource_Manager),
                           Fields.Resource_Manager.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schProject.ViewFieldItem(WorkProject.Fields.SiteGUID),
                           Fields.SiteGUID.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)
            ' Site, building and organization names use the default indexer of each table schema
            ' to fetch the DBField.
            m_DbFields.Add(schSite(Site.Fields.Site),
                           Fields.Site.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)
            m_DbFields.Add(schBldg(Building.Fields.Building_Name),
                           Fields.Building_Name.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)
            m_DbFields.Add(schOrg(OrgData.Fields.Organization_Name),
                           Fields.Organization_Name.ToString, DBField.SqlAggregateType.Group, Nothing, Nothing)

            ' The four totals have empty table and column names because they exist only as SUM
            ' expressions, and they are typed Int32 to hold a count of packages.
            m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Total_Approved.ToString(), GetType(Int32),
                                       Nothing, DBField.SqlAggregateType.Split, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Total_Rejected.ToString(), GetType(Int32),
                                       Nothing, DBField.SqlAggregateType.Split, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Total_Pending.ToString(), GetType(Int32),
                                       Nothing, DBField.SqlAggregateType.Split, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(String.Empty, String.Empty, Fields.Total_No_Approval_Needed.ToString(), GetType(Int32),
                                       Nothing, DBField.SqlAggregateType.Split, Nothing, False, Nothing, Nothing))

            Return m_DbFields
        End Function

        ''' <summary>Primary default field list. (read-only)</summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built on first read, so later reads return the same
                ' DBFieldCollection instance.
                If m_DbFields Is Nothing Then
                    'Only obtain fields as necessary.
                    m_DbFields = GetFields()
                End If 'm_DbFields is nothing
                Return m_DbFields
            End Get
        End Property
        ''' <summary>Primary default field list. (read-only)</summary>
        Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    ' Goes through ViewFields so that the cache is filled in one place only.
                    m_DbFields = Me.ViewFields
                End If 'm_DbFields is nothing
                ' Looks the field up by the enum member's name, which is the key under which
                ' GetFields added it.
                Return m_DbFields(whichField.ToString())
            End Get
        End Property 'ViewFieldItem(whichField)

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Every instance reports the same name, from ViewNameShared.
                Return ViewNameShared
            End Get
        End Property

#End Region 'Field Definitions

        ''' <summary>
        ''' Member names are used verbatim as the view's column aliases and as the keys in
        ''' m_DbFields.
        ''' </summary>
        Public Enum Fields
            Total_Approved
            Total_No_Approval_Needed
            Total_Pending
            Total_Rejected
            Resource_Manager
            ResourceManagerGUID
            GUID
            Request_Number
            Open_Date
            Close_Date
            SubscriberGUID
            SiteGUID
            Site
            Building_Name
            Organization_Name
        End Enum
    End Class 'End Public Class WorkProjectRMApprovalList
    ''' <summary>Provide the Approval Status to each project regarding RM approval.</summary>
    ''' <remarks></remarks>
    Partial Public Class WorkProjectRMApprovalStatus
        Implements IClsDatabaseView, IClsDataDefinition
        ''' <summary>
        ''' Tags this view with the single action class "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim strClasses As New MetaSchemaProperties
            strClasses.ActionClass.Add("WorkOrder")
            Return strClasses
        End Function
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Fresh instances serve only to produce the names of the source view and the
                ' approval table.
                Dim schApproval As New WorkProjectRMApprovalList
                Dim schApproval2 As New WorkProjectRMApproval
                Dim strView As New StringBuilder(1024)

                Dim specialFields As New DBFieldCollection
                ' The status field is passed separately and appended below as the CASE expression
                ' built from the list view's totals.
                specialFields.Add(Me.ViewFieldItem(Fields.Project_Approval_Status))
                strView.Append(CreateSelectClause(Me.ViewFields, databaseType, specialFields, Nothing, False, False, Nothing))
                strView.Append(","c)
                ' The totals are read from the list view's columns; the status expression is
                ' evaluated row by row and needs no GROUP BY.
                strView.Append(CreateViewSelectQueryText_CreateStatusField(schApproval))

                strView.Append(FROM)
                strView.Append(schApproval.ViewName)
                ' The left join keeps projects that have no approval row, with null notes; a
                ' project with several matching approval rows appears once for each row.
                strView.Append(" LEFT OUTER JOIN ")
                strView.Append(schApproval2.TableName)
                strView.Append([ON])
                ' Joins the list view's project GUID to the approval row's WorkOrderProjectGUID.
                strView.Append(schApproval.Fn(WorkProjectRMApprovalList.Fields.GUID, True))
                strView.Append(EQUAL)
                strView.Append(schApproval2.Fn(WorkProjectRMApproval.Fields.WorkOrderProjectGUID, False))

                Return strView.ToString()
            End Get
        End Property
        ''' <summary>
        ''' Maps the list view's totals to a ProjectApprovalStatus, testing in order: any pending
        ''' package gives Pending; otherwise, any approved together with any rejected gives
        ''' PartiallyApproved; otherwise, any rejected gives Rejected; otherwise Approved. Example:
        ''' Pending 0, Approved 2, Rejected 1 gives PartiallyApproved; Pending 1 gives Pending
        ''' whatever the others are; a project whose packages are all NotNeeded has 0 in all three
        ''' tested totals and gets Approved. Total_No_Approval_Needed is never tested.
        ''' </summary>
        Private Function CreateViewSelectQueryText_CreateStatusField(schApproval As WorkProjectRMApprovalList) As String
            Dim fnTotalApproved As String = schApproval.Fn(WorkProjectRMApprovalList.Fields.Total_Approved, False)
            Dim fnTotalRejected As String = schApproval.Fn(WorkProjectRMApprovalList.Fields.Total_Rejected, False)
            Return "(CASE" _
                       & " WHEN " & schApproval.Fn(WorkProjectRMApprovalList.Fields.Total_Pending, False) _
                       & " > 0 THEN " & CInt(WorkProject.ProjectApprovalStatus.Pending).ToString() _
                       & " WHEN " & fnTotalApproved & " > 0 AND " & fnTotalRejected _
                       & " > 0 THEN " & CInt(WorkProject.ProjectApprovalStatus.PartiallyApproved).ToString() _
                       & " WHEN " & fnTotalRejected _
                       & " > 0 THEN " & CInt(WorkProject.ProjectApprovalStatus.Rejected).ToString() _
                       & " ELSE " & CInt(WorkProject.ProjectApprovalStatus.Approved).ToString() _
                    & " END) AS " & WorkProjectRMApprovalStatus.Fields.Project_Approval_Status.ToString()
        End Function

#Region "Field Definitions"
        ''' <summary>
        ''' Member names become the view's column aliases and the m_DbFields keys.
        ''' </summary>
        Enum Fields
            GUID
            Request_Number
            Open_Date
            Close_Date
            SubscriberGUID
            ResourceManagerGUID
            Resource_Manager
            SiteGUID
            [Site]
            Building_Name
            Organization_Name
            Project_Approval_Status
            Project_Approval_Notes
        End Enum
        ''' <summary>
        ''' Returns the column name for whichField, the enum member's name, optionally qualified
        ''' with ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeTableName As Boolean = False) As String
            Get
                If includeTableName Then
                    Return ViewName & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Field cache, built lazily by GetFields on first access.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>Primary default field list. (read-only)</summary>
        Private Function GetFields() As DBFieldCollection
            ' The list view's fields are repointed to that view, so this view selects them as
            ' already-computed columns of WorkProjectRMApprovalList.
            Dim schPrimaryProject As New WorkProjectRMApprovalList
            Dim schApproval2 As New WorkProjectRMApproval
            For Each field As DBField In schPrimaryProject.ViewFields
                field.PermName = field.NameInView
                field.TableName = schPrimaryProject.ViewName
            Next field
            m_DbFields = New DBFieldCollection

            ' Every field here is Split, and this view's query text contains no GROUP BY clause.
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.Request_Number), Fields.Request_Number.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.Open_Date), Fields.Open_Date.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.Close_Date), Fields.Close_Date.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.ResourceManagerGUID), Fields.ResourceManagerGUID.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.Resource_Manager), Fields.Resource_Manager.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.SiteGUID), Fields.SiteGUID.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.Site), Fields.Site.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.Building_Name), Fields.Building_Name.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)
            m_DbFields.Add(schPrimaryProject.ViewFieldItem(WorkProjectRMApprovalList.Fields.Organization_Name), Fields.Organization_Name.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)

            ' Notes come from the approval table and are null for projects with no approval row.
            m_DbFields.Add(schApproval2(WorkProjectRMApproval.Fields.Notes),
                           Fields.Project_Approval_Notes.ToString(), DBField.SqlAggregateType.Split, Nothing, Nothing)

            ' The status is typed Byte and given a dropdown manager built from the
            ' ProjectApprovalStatus enum, which is the same enum whose integer values the status
            ' CASE expression emits.
            Dim fieldApprovalStatus As New DBField(String.Empty, String.Empty, Fields.Project_Approval_Status.ToString(), GetType(Byte),
                                    Nothing, DBField.SqlAggregateType.Split, Nothing, False, Nothing, Nothing)
            fieldApprovalStatus.DropdownManager = New DBField.DropdownManagerClass(GetType(WorkProject.ProjectApprovalStatus))
            m_DbFields.Add(fieldApprovalStatus)
            Return m_DbFields
        End Function
        ''' <summary>Primary default field list. (read-only)</summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built on first read and reused afterwards.
                If m_DbFields Is Nothing Then
                    'Only obtain fields as necessary.
                    m_DbFields = GetFields()
                End If 'm_DbFields is nothing
                Return m_DbFields
            End Get
        End Property
        ''' <summary>Primary default field list. (read-only)</summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    ' Fills the cache through ViewFields so that GetFields runs at most once.
                    m_DbFields = Me.ViewFields
                End If 'm_DbFields is nothing
                ' Looks the field up by the enum member's name, the key used in GetFields.
                Return m_DbFields(whichField.ToString())
            End Get
        End Property
        ''' <summary>As in database schema.</summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Every instance reports the same name, from ViewNameShared.
                Return ViewNameShared
            End Get
        End Property
#End Region 'Field Definitions
    End Class 'End Public Class WorkProjectRMApprovalStatus
    Partial Public Class WorkPackageRMApprovalDetailList
        Implements IClsDatabaseView, IClsDataDefinition
        ''' <summary>
        ''' Tags this view with two action classes: the ConfigurationPackage entry and "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim strClasses As New MetaSchemaProperties
            strClasses.ActionClass.Add(CAIRSActionClassProperties.ConfigurationPackage.ToString)
            strClasses.ActionClass.Add("WorkOrder")
            Return strClasses
        End Function
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sch1 As New WorkProjectRMApproval
                Dim sch2 As New WorkProjectRMApprovalAssoc
                Dim strView As New StringBuilder(1500)

                ' The select clause is built from ViewFields with the approval table's name passed
                ' as the table argument, and every approval column is then added through
                ' TableName.*.
                strView.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, sch1.TableName, False, False, Nothing))
                strView.Append(","c)
                strView.Append(sch1.TableName)
                strView.Append(".*")
                strView.Append(FROM)
                ' The inner join yields one row per approval and associated package pair; an
                ' approval with no association rows does not appear at all.
                strView.Append(SQLInnerJoin(sch1.TableName, sch1.Fn(WorkProjectRMApproval.Fields.GUID, False), sch2.TableName, sch2.Fn(WorkProjectRMApprovalAssoc.Fields.RMApprovalGUID, False), True, Nothing, False))

                Return strView.ToString()
            End Get
        End Property

#Region "Field Definitions"
        ''' <summary>
        ''' Returns the column name as the name of a WorkProjectRMApproval.Fields member, because
        ''' this view's columns include the approval table's own columns.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As WorkProjectRMApproval.Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Names of columns that are looked up through AdditionalViewFieldItem and FnAdditional
        ''' rather than through the approval table's field enum.
        ''' </summary>
        Enum AdditionalFields
            WorkPackageGUID
            ' The approval's project (the approval table's own WorkOrderProjectGUID column, which the view
            ' lists), by which 018 WorkOrderProjectResourceApproval lists a project's approvals.
            WorkOrderProjectGUID
        End Enum

        Private m_DbFields As DBFieldCollection

        ''' <summary>Primary default field list. (read-only)</summary>
        Private Function GetFields() As DBFieldCollection
            ' The collection starts from the DBFields of a fresh approval table instance, so the
            ' additions below extend that instance's collection.
            Dim schApproval As New WorkProjectRMApproval
            m_DbFields = schApproval.DBFields

            Dim strField As DBField
            Dim schAssoc As New WorkProjectRMApprovalAssoc
            ' The package GUID comes from the association table, which is the only
            ' association-table column this view declares.
            strField = schAssoc(WorkProjectRMApprovalAssoc.Fields.WorkPackageGUID)

            ' Stored under the AdditionalFields name, so AdditionalViewFieldItem can find it.
            m_DbFields.Add(strField, AdditionalFields.WorkPackageGUID.ToString, DBField.SqlAggregateType.Split, Nothing, Nothing)

            Return m_DbFields
        End Function
        ''' <summary>Primary default field list. (read-only)</summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built on first read and reused afterwards.
                If m_DbFields Is Nothing Then
                    'Only obtain fields as necessary.
                    m_DbFields = GetFields()
                End If 'm_DbFields is nothing
                Return m_DbFields
            End Get
        End Property
        ''' <summary>Primary default field list. (read-only)</summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As ConfigurationPackage.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    ' Fills the cache through ViewFields so that GetFields runs at most once.
                    m_DbFields = Me.ViewFields
                End If 'm_DbFields is nothing
                ' Looks the field up by the name of the given enum member, so the lookup only
                ' succeeds when that name matches a column key in the collection.
                Return m_DbFields(whichField.ToString())
            End Get
        End Property
        ''' <summary>Primary default field list. (read-only)</summary>
        Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As WorkPackageRMApprovalDetailList.AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    ' Fills the cache through ViewFields so that GetFields runs at most once.
                    m_DbFields = Me.ViewFields
                End If 'm_DbFields is nothing
                ' Looks the field up by the AdditionalFields member's name.
                Return m_DbFields(whichField.ToString())
            End Get
        End Property
        Public ReadOnly Property FnAdditional(ByVal whichField As WorkPackageRMApprovalDetailList.AdditionalFields) As String
            Get
                ' Returns the column name of the extra field, the enum member's name without any
                ' qualifier.
                Return whichField.ToString()
            End Get
        End Property
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Every instance reports the same name, from ViewNameShared.
                Return ViewNameShared
            End Get
        End Property
#End Region 'Field Definitions
    End Class 'End Public Class
    ''' <summary>
    ''' List the details of all Resource Managers' Project approval and start dates per project.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class WorkProjectFullApprovalList
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews
        ''' <summary>
        ''' Tags this view with the single action class "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim strClasses As New MetaSchemaProperties
            strClasses.ActionClass.Add("WorkOrder")
            Return strClasses
        End Function
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                ' Fresh instances serve only to produce view, table and column names for the
                ' joins.
                Dim rmList As New WorkProjectRMApprovalList
                Dim rmStart As New WorkProjectApprovalList
                Dim schProject As New WorkProjectWithManagerRef
                Dim schBldg As New Building
                Dim schSite As New Site
                Dim schOrg As New OrgData

                Dim strView As New StringBuilder(1024)

                strView.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                strView.Append(FROM)
                ' The query starts from projects inner-joined to their sites, so only projects
                ' with a matching site appear.
                strView.Append(SQLInnerJoin(schProject.ViewName, schProject.Fn(WorkProject.Fields.SiteGUID, False), schSite.TableName, schSite.Fn(Site.Fields.GUID, False), True, Nothing, False))
                ' The left join keeps projects that are missing from WorkProjectRMApprovalList,
                ' such as a project with no packages, with null totals and RM columns.
                strView.Append(SQLLeftOuterJoin(schProject.ViewName, schProject.Fn(WorkProject.Fields.GUID, False), rmList.ViewName, rmList.Fn(WorkProjectRMApprovalList.Fields.GUID, False), False, Nothing))
                ' WorkProjectApprovalList is joined through the RM list's GUID, not the project's
                ' own, so its columns are null whenever the RM list row is missing.
                strView.Append(SQLLeftOuterJoin(rmList.ViewName, rmList.Fn(WorkProjectRMApprovalList.Fields.GUID, False), rmStart.ViewName, rmStart.Fn(WorkProjectApprovalList.Fields.ProjectGUID, False), False, Nothing))

                'Some projects may not have a building or organization associated with them.
                strView.Append(SQLLeftOuterJoin(schProject.ViewName, schProject.Fn(WorkProject.Fields.BuildingGUID, False), schBldg.TableName, schBldg.Fn(Building.Fields.GUID, False), False, Nothing))

                ' The organization join follows the same rule as the building join: a project
                ' without an organization keeps its row with null organization columns.
                strView.Append(SQLLeftOuterJoin(schProject.ViewName, schProject.Fn(WorkProject.Fields.OrganizationGUID, False), schOrg.TableName, schOrg.Fn(OrgData.Fields.GUID, False), False, Nothing))

                Return strView.ToString()
            End Get
        End Property

    End Class
End Class
End Namespace
