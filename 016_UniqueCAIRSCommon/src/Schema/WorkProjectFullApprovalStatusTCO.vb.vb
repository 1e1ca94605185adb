' Defines a view of project-level approval columns for each work project. Most columns come from
' the WorkProjectWithManagerRefTCO view, the order and approval columns come from WorkPackageList,
' and the names come from the Site, OrgData and Building tables. GetFields points the two source
' views' fields at those views and registers every column under the name of a Fields member;
' ViewFields caches that collection per instance, and ViewFieldItem reads from it by name.
' CreateViewSelectQueryText_CreateSpecialField supplies an extra SELECT fragment for the resource
' manager column, and DependentViews lists the two views this one reads.
Namespace Schema
    Partial Public Class View
        ''' <summary>
        ''' Contains project level approval columns needed for the Work Order Approval Status Tab
        ''' This version uses updated View Schema for WorkPackageList
        ''' </summary>
        Partial Public Class WorkProjectFullApprovalStatusTCO
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition
            Implements IClsDependentViews

            'Enumerates the columns/fields of this view
            Enum Fields
                ''' <summary>
                ''' Members are the column names this view exposes and the keys ViewFieldItem uses.
                ''' Their order here differs from the order in which GetFields adds them, and
                ''' lookups go by name rather than position.
                ''' </summary>
                GUID
                Site
                General_Order_Number

                Open_Date ' To show the date the project was opened
                Close_Date 'To show the date the project was closed

                ''' <summary>
                ''' SubscriberGuid is for use in finding the correct Resource Manager
                ''' </summary>
                ''' <remarks></remarks>
                SubscriberGUID
                Subscriber_Name
                ResourceManagerGUID
                Resource_Approval_Status
                Resource_Notes

                Order_Number ' For work order approval Tab --> Work Order Name which is the field from Work Package List
                OrderGUID

                ''' <summary>
                ''' Filled from the resolved TCO GUID that WorkProjectWithManagerRefTCO provides as
                ''' an additional field beyond the WorkProject field set.
                ''' </summary>
                TCOGuid

                Package_Name ' To show the general information of the work order
                Organization
                Building
                SiteGUID
                OrganizationGUID
                BuildingGUID

                General_Order_Miscellaneous_1
                General_Order_Miscellaneous_2
                General_Order_Miscellaneous_3
                General_Order_Miscellaneous_4
                General_Order_Miscellaneous_5
                General_Order_Miscellaneous_6
                General_Order_Miscellaneous_7
                General_Order_Miscellaneous_8
                General_Order_Miscellaneous_9
                General_Order_Miscellaneous_10

                General_Order_Date_1
                General_Order_Date_2
                General_Order_Date_3
                General_Order_Date_4
                General_Order_Date_5

            End Enum

            ''' <summary>
            ''' Construct the collection of objects that represent the fields in this view
            ''' </summary>
            ''' <returns></returns>
            Private Function GetFields() As Utilities.DBFieldCollection
                ' cm and cwl are views whose fields get retargeted below; cbl, csl and col are
                ' tables that are read through their default indexers without that step.
                Dim cm = New WorkProjectWithManagerRefTCO
                Dim cbl = New Building
                Dim csl = New Site
                Dim col = New OrgData
                Dim cwl = New WorkPackageList

                Dim dbFields = New Utilities.DBFieldCollection

                '-- make sure to set the PermName of each of our ViewFields
                '-- (csl is the Site table object)
                For Each field In cm.ViewFields
                    ' Pointing each borrowed field at the name and view the source view exposes
                    ' lets the generated SQL address the column through that view.
                    field.PermName = field.NameInView
                    field.TableName = cm.ViewName
                Next
                For Each field In cwl.ViewFields
                    field.PermName = field.NameInView
                    field.TableName = cwl.ViewName
                Next

                With dbFields
                    'Note: If this view is defined as dependent on another view, create a DBField with the 
                    '      constructor that looks like:
                    '          New Utilities.DBField(cProject.ViewName, cProject.FnViewAlias(Work_Orders.Fields.GUID.ToString), cProject.Fn(Work_Orders.Fields.GUID.ToString))


                    'Fields from View.WorkProjectWithManagerRefTCO

                    .Add(cm.ViewFieldItem(WorkProject.Fields.GUID), Fields.GUID.ToString)
                    ' Site and, further down, ResourceManagerGUID come straight from the Site
                    ' table rather than from the project view.
                    .Add(csl(Site.Fields.Site), Fields.Site.ToString)

                    ' To show the general information of the work order
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Number), Fields.General_Order_Number.ToString)

                    .Add(cwl.ViewFieldItem(Schema.View.WorkPackageList.Fields.Order_Number), Fields.Order_Number.ToString)
                    .Add(cwl.ViewFieldItem(Schema.View.WorkPackageList.Fields.OrderGUID), Fields.OrderGUID.ToString)

                    'Work Order Resource Manager, ResourceManagerGuid, Project Manager Subscriber Name
                    .Add(csl(Site.Fields.ResourceManagerGUID), Fields.ResourceManagerGUID.ToString)

                    'Fields From View.WorkPackageList
                    .Add(cwl.ViewFieldItem(Schema.View.WorkPackageList.Fields.Resource_Approval_Status), Fields.Resource_Approval_Status.ToString)
                    .Add(cwl.ViewFieldItem(Schema.View.WorkPackageList.Fields.Resource_Notes), Fields.Resource_Notes.ToString)
                    ' Fn without a table prefix returns the bare member name, so this alias equals
                    ' Fields.Package_Name.ToString.
                    .Add(cwl.ViewFieldItem(Schema.View.WorkPackageList.Fields.Package_Name), Fn(Fields.Package_Name))

                    'To show the general information of the work order
                    .Add(col(OrgData.Fields.Organization_Name), Fields.Organization.ToString)
                    ' Organization and Building expose the table columns Organization_Name and
                    ' Building_Name under shorter names.
                    .Add(cbl(Building.Fields.Building_Name), Fields.Building.ToString)
                    ' TCOGuid and Subscriber_Name are taken through AdditionalViewFieldItem
                    ' because they belong to WorkProjectWithManagerRefTCO's additional fields, not
                    ' to the WorkProject field set used for the other lookups on cm.
                    .Add(cm.AdditionalViewFieldItem(WorkProjectWithManagerRefTCO.AdditionalFields.TCOGuidResolved), Fields.TCOGuid.ToString)
                    ' Project_Open_Date and Project_Close_Date are exposed here as Open_Date and
                    ' Close_Date.
                    .Add(cm.ViewFieldItem(WorkProject.Fields.Project_Open_Date), Fields.Open_Date.ToString)
                    .Add(cm.ViewFieldItem(WorkProject.Fields.Project_Close_Date), Fields.Close_Date.ToString)
                    .Add(cm.ViewFieldItem(WorkProject.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                    .Add(cm.AdditionalViewFieldItem(WorkProjectWithManagerRefTCO.AdditionalFields.Subscriber_Name), Fields.Subscriber_Name.ToString)
                    .Add(cm.ViewFieldItem(WorkProject.Fields.SiteGUID), Fields.SiteGUID.ToString)
                    .Add(cm.ViewFieldItem(WorkProject.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                    .Add(cm.ViewFieldItem(WorkProject.Fields.BuildingGUID), Fields.BuildingGUID.ToString)


                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_1), Fn(Fields.General_Order_Miscellaneous_1))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_2), Fn(Fields.General_Order_Miscellaneous_2))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_3), Fn(Fields.General_Order_Miscellaneous_3))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_4), Fn(Fields.General_Order_Miscellaneous_4))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_5), Fn(Fields.General_Order_Miscellaneous_5))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_6), Fn(Fields.General_Order_Miscellaneous_6))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_7), Fn(Fields.General_Order_Miscellaneous_7))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_8), Fn(Fields.General_Order_Miscellaneous_8))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_9), Fn(Fields.General_Order_Miscellaneous_9))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Miscellaneous_10), Fn(Fields.General_Order_Miscellaneous_10))


                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Date_1), Fn(Fields.General_Order_Date_1))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Date_2), Fn(Fields.General_Order_Date_2))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Date_3), Fn(Fields.General_Order_Date_3))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Date_4), Fn(Fields.General_Order_Date_4))
                    .Add(cm.ViewFieldItem(WorkProject.Fields.General_Order_Date_5), Fn(Fields.General_Order_Date_5))

                End With

                Return dbFields
            End Function

            ''' <summary>
            ''' Returns a SELECT-list fragment for a field that needs a computed expression, and an
            ''' empty string for every other field. For ResourceManagerGUID it yields ", CASE WHEN
            ''' Switch column IS NULL THEN Site column ELSE Switch column END AS
            ''' ResourceManagerGUID". The Switch table's resource manager therefore wins when it is
            ''' present, and the leading comma lets the fragment follow an existing column list.
            ''' </summary>
            Private Function CreateViewSelectQueryText_CreateSpecialField(whichField As WorkProjectFullApprovalStatusTCO.Fields) As String
                ' Switch is written in brackets because it is a Visual Basic keyword.
                Dim ctl = New DTO.Table.[Switch].SchemaName
                Dim csl = New DTO.Table.Site.SchemaName

                Dim resultText = ""
                Select Case whichField
                    Case WorkProjectFullApprovalStatusTCO.Fields.ResourceManagerGUID
                        resultText = ", CASE WHEN " & ctl.FnResourceManagerGUID(True) & " IS NULL THEN " & csl.FnResourceManagerGUID(True) & " ELSE " & ctl.FnResourceManagerGUID(True) & " END AS " & whichField.ToString
                End Select

                Return resultText
            End Function

            ''' <summary>
            ''' The two dependencies are the views whose fields GetFields retargets; the tables that
            ''' GetFields reads are not listed.
            ''' </summary>
            Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim viewList = New System.Collections.Generic.List(Of IClsDatabaseView)

                'Add the dependent views
                viewList.Add(New WorkProjectWithManagerRefTCO)
                viewList.Add(New WorkPackageList)

                Return viewList
            End Function

#Region "IClsVirtualTable Implementation"

            ''' <summary>
            ''' Cache for the field collection; it stays Nothing until first requested, and unlike
            ''' the Components view, GetFields here does not assign it itself.
            ''' </summary>
            Dim m_DbFields As Utilities.DBFieldCollection
            ''' <summary>
            ''' Serves both the DataFields and the ViewFields interface members from one lazily
            ''' built collection, storing what GetFields returns.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Return a single database field
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As WorkProjectFullApprovalStatusTCO.Fields) As Utilities.DBField
                Get
                    ' Going through ViewFields fills the cache on first use, and the lookup then
                    ' goes by the member's name, so it depends on GetFields having registered that
                    ' alias.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If


                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' The interface name members both return ViewNameShared, so they always agree.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
        End Class
    End Class
End Namespace
