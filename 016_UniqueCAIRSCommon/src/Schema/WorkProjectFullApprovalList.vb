' Defines the columns of the WorkProjectFullApprovalList view. It borrows fields from three other
' views (WorkProjectRMApprovalList, WorkProjectApprovalList and WorkProjectWithManagerRef) and
' from the Site, OrgData and Building tables, and files each field under a member of Fields.
' ViewFields builds that collection once through GetFields and caches it in m_DbFields, and
' ViewFieldItem then indexes the cache by enum name. Fn turns a Fields member into a column name,
' optionally qualified with the view name. DependentViews hands back fresh instances of the three
' source views.
Namespace Schema
Partial Public Class View
    Partial Public Class WorkProjectFullApprovalList
        Implements Utilities.IClsDataDefinition, IClsDatabaseView, IClsDependentViews

        ''' <summary>
        ''' Each member's name is also the key under which GetFields stores its field, and the
        ''' string that ViewFieldItem looks up and Fn returns. Renaming a member therefore renames
        ''' the column, and a new member needs a matching Add in GetFields.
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
            Request_Number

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
            ''' System.Guid. 
            ''' Nullable.
            ''' Derived from table WorkProjectRMApprovalList
            ''' </summary>
            ''' <remarks></remarks>
            ResourceManagerGUID

            ''' <summary>
            ''' Integer. 
            ''' Nullable.
            ''' Derived from table WorkProjectRMApprovalList
            ''' </summary>
            ''' <remarks></remarks>
            RM_Tot_Approved

            ''' <summary>
            ''' Integer. 
            ''' Nullable.
            ''' Derived from table WorkProjectRMApprovalList
            ''' </summary>
            ''' <remarks></remarks>
            RM_Tot_No_Approval_Needed

            ''' <summary>
            ''' Integer. 
            ''' Nullable.
            ''' Derived from table WorkProjectRMApprovalList
            ''' </summary>
            ''' <remarks></remarks>
            RM_Tot_Pending

            ''' <summary>
            ''' Integer. 
            ''' Nullable.
            ''' Derived from table WorkProjectRMApprovalList
            ''' </summary>
            ''' <remarks></remarks>
            RM_Tot_Rejected

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProjectApprovalList
            ''' </summary>
            ''' <remarks></remarks>
            Component_Number_or_Name

            ''' <summary>
            ''' string. 
            ''' Nullable.
            ''' Derived from table WorkProjectApprovalList
            ''' </summary>
            ''' <remarks></remarks>
            Order_Status

        End Enum

        ''' <summary>
        ''' Builds the collection in three steps: re-point every field of the three source views,
        ''' create the three table schemas, then add one field per Fields member keyed by that
        ''' member's name. It assigns m_DbFields itself as well as returning it, and it is called
        ''' only from ViewFields, which checks the cache first.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim rmApprovalList As New View.WorkProjectRMApprovalList()
            With rmApprovalList
                ' Setting PermName to NameInView and TableName to the view's name makes each field
                ' refer to the column by the name and source the view exposes, rather than its
                ' underlying table column. The next two loops do the same for the other two source
                ' views.
                For Each field In .ViewFields
                    field.PermName = field.NameInView
                    field.TableName = .ViewName
                Next
            End With
            Dim projectApprovalList As New View.WorkProjectApprovalList()
            With projectApprovalList
                For Each field In .ViewFields
                    field.PermName = field.NameInView
                    field.TableName = .ViewName
                Next
            End With
            Dim projectmanagerref As New View.WorkProjectWithManagerRef()
            With projectmanagerref
                For Each field In .ViewFields
                    field.PermName = field.NameInView
                    field.TableName = .ViewName
                Next
            End With

            ' The table schemas are read through their default indexer and are not re-pointed like
            ' the view fields, so Site, Organization and Building keep their table identity.
            Dim bldg As New Schema.Building
            Dim st As New Schema.Site
            Dim org As New Schema.OrgData

            ' The second argument is the key that ViewFieldItem looks up, always the matching
            ' Fields member's name. For example, the manager view's General_Order_Number is stored
            ' under Request_Number.
            m_DbFields = New Utilities.DBFieldCollection()
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.General_Order_Number), Fields.Request_Number.ToString)
            ' The display names of site, organization and building come from the table schemas,
            ' while their GUID columns further down come from the manager view.
            m_DbFields.Add(st(Site.Fields.Site), Fields.Site.ToString)
            m_DbFields.Add(org(OrgData.Fields.Organization_Name), Fields.Organization.ToString)
            m_DbFields.Add(bldg(Building.Fields.Building_Name), Fields.Building.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.Project_Open_Date), Fields.Open_Date.ToString)
            ' Close_Date takes the manager view's Project_Close_Date, the counterpart of Open_Date
            ' above.
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.Project_Close_Date), Fields.Close_Date.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
            ' Subscriber_Name is not one of WorkProject's fields, so it is fetched through
            ' AdditionalViewFieldItem instead of ViewFieldItem.
            m_DbFields.Add(projectmanagerref.AdditionalViewFieldItem(WorkProjectWithManagerRef.AdditionalFields.Subscriber_Name), Fields.Subscriber_Name.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.SiteGUID), Fields.SiteGUID.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
            m_DbFields.Add(projectmanagerref.ViewFieldItem(WorkProject.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
            ' The resource manager and the four counts come from the resource-manager approval
            ' list. Each count is renamed from Total_ to RM_Tot_, so Total_Pending becomes
            ' RM_Tot_Pending.
            m_DbFields.Add(rmApprovalList.ViewFieldItem(WorkProjectRMApprovalList.Fields.ResourceManagerGUID), Fields.ResourceManagerGUID.ToString)
            m_DbFields.Add(rmApprovalList.ViewFieldItem(WorkProjectRMApprovalList.Fields.Total_Approved), Fields.RM_Tot_Approved.ToString)
            m_DbFields.Add(rmApprovalList.ViewFieldItem(WorkProjectRMApprovalList.Fields.Total_No_Approval_Needed), Fields.RM_Tot_No_Approval_Needed.ToString)
            m_DbFields.Add(rmApprovalList.ViewFieldItem(WorkProjectRMApprovalList.Fields.Total_Pending), Fields.RM_Tot_Pending.ToString)
            m_DbFields.Add(rmApprovalList.ViewFieldItem(WorkProjectRMApprovalList.Fields.Total_Rejected), Fields.RM_Tot_Rejected.ToString)
            ' Component name and order status come from the component-level approval list under
            ' their own names.
            m_DbFields.Add(projectApprovalList.ViewFieldItem(WorkProjectApprovalList.Fields.Component_Number_or_Name), Fields.Component_Number_or_Name.ToString)
            m_DbFields.Add(projectApprovalList.ViewFieldItem(WorkProjectApprovalList.Fields.Order_Status), Fields.Order_Status.ToString)

            Return m_DbFields
        End Function


#Region " Interface Implementation "

        ''' <summary>
        ''' Fn(Fields.Site) gives Site, and Fn(Fields.Site, True) gives the view name, a dot and
        ''' Site, for a qualified SQL reference.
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

        Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Starts as Nothing and is filled on the first access to ViewFields or ViewFieldItem.
        ''' Nothing here clears it, so the collection is built once per instance.
        ''' </summary>
        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Calling this before ViewFields still works because it triggers the same lazy build.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' TableOrViewName and ViewName both return ViewNameShared, so the two interfaces report
        ''' the same name.
        ''' </summary>
        Public ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return Me.ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Returns a new list of new instances on each call, one per view that GetFields borrows
        ''' columns from. The three tables are not listed.
        ''' </summary>
        Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim LView As New View.WorkProjectRMApprovalList
            Dim LView1 As New View.WorkProjectApprovalList
            Dim LView2 As New View.WorkProjectWithManagerRef
            Dim ReturnValue = New List(Of IClsDatabaseView)
            ReturnValue.Add(LView)
            ReturnValue.Add(LView1)
            ReturnValue.Add(LView2)
            Return ReturnValue

        End Function

#End Region

    End Class
End Class
End Namespace
