' Defines a database view that pairs each row of the WorkProjectFullApprovalStatus view with the
' WorkProjectApprovalList rows that share its order GUID. GetFields borrows column definitions
' from both source views, points them at those views and registers each one under the name of a
' Fields member. ViewFields builds that collection once per instance, and ViewFieldItem looks
' columns up in it by name. CreateViewSelectQueryText turns the collection into the SELECT list
' and adds the join, and DependentViews names the view this one is built on.
Option Explicit On
Option Strict On

Imports Unique.DTO.View
Imports Unique.Utilities
Imports Unique.Meta.DBSchema


Namespace Schema
    Partial Public Class View

        Partial Public Class WorkProjectFullApprovalStatusComponents
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition
            Implements IClsDependentViews

            'Enumerates the columns/fields of this view
            Public Enum Fields
                ''' <summary>
                ''' Member names double as the column aliases GetFields registers and as the keys
                ''' ViewFieldItem looks up, so renaming a member also renames the column this view
                ''' exposes.
                ''' </summary>
                GUID
                Site
                General_Order_Number
                Order_Number
                ResourceManagerGUID
                Resource_Approval_Status
                Resource_Notes
                ''' <summary>
                ''' Component_Number_or_Name and ComponentType are filled from
                ''' WorkProjectApprovalList; the remaining members come from
                ''' WorkProjectFullApprovalStatus.
                ''' </summary>
                Component_Number_or_Name
                ComponentType
                Package_Name
                Organization
                Building
                Open_Date
                Close_Date
                SubscriberGUID
                Subscriber_Name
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
            ''' Tags the view with the WorkOrder action class, building a new metadata object on
            ''' each call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

                Dim meta As New MetaSchemaProperties()
                meta.ActionClass.Add("WorkOrder")

                Return meta
            End Function

#Region "View Query Creation"
            ''' <summary>
            ''' Change the way the select query is built by adding the LEFT OUTER JOIN to the project approval list.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    ' Only the schema-name helpers of the two source views are needed here: they
                    ' supply the names for FROM and JOIN and the fully qualified order-GUID
                    ' columns that the join compares.
                    Dim ctab As New Unique.DTO.View.WorkProjectFullApprovalStatus.SchemaName
                    Dim cApprove = New Unique.DTO.View.WorkProjectApprovalList.SchemaName

                    Dim sql As New System.Text.StringBuilder(1024)
                    ' The SELECT list comes from this view's own field collection, so it carries
                    ' the aliases set up in GetFields; reading ViewFields here builds that
                    ' collection if it has not been built yet.
                    sql.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

                    ' A left outer join keeps every status row even when no approval-list row has
                    ' the same order GUID, and the component columns are then null for that row;
                    ' an inner join would drop such rows. The line break inside the literal only
                    ' adds whitespace to the SQL text.
                    sql.Append(String.Format(" FROM {0} LEFT OUTER JOIN
                         {1} ON {2} = {3}", ctab.TableOrViewName, cApprove.TableOrViewName, ctab.FnOrderGUID(True), cApprove.FnOrderGUID(True)))

                    Return sql.ToString
                End Get
            End Property

#End Region

#Region "IClsVirtualTable Implementation"
            ''' <summary>
            ''' Gives a column name as this view exposes it, prefixed with the view name and a dot
            ''' when includeTableName is True, and otherwise the bare member name.
            ''' </summary>
            ReadOnly Property Fn(ByVal whichField As WorkProjectFullApprovalStatusComponents.Fields, Optional ByVal includeTableName As Boolean = False) As String
                Get
                    If includeTableName Then
                        Return String.Format("{0}.{1}", ViewName, whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the field collection from fresh instances of both source views, stores it
            ''' directly in m_DbFields and returns it, so ViewFields ends up caching the same
            ''' object.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection

                Dim cm = New WorkProjectFullApprovalStatus
                Dim ca = New WorkProjectApprovalList

                '-- make sure to set the PermName of each of our ViewFields
                For Each field In cm.ViewFields
                    ' Setting PermName to the name the source view exposes and TableName to that
                    ' view's name makes each borrowed field address the column through the view
                    ' that CreateViewSelectQueryText puts in its FROM clause.
                    field.PermName = field.NameInView
                    field.TableName = cm.ViewName
                Next
                ' The same retargeting for the approval-list view, which supplies the two
                ' component columns.
                For Each field In ca.ViewFields
                    field.PermName = field.NameInView
                    field.TableName = ca.ViewName
                Next

                m_DbFields = New Utilities.DBFieldCollection

                With m_DbFields
                    'Note: If this view is defined as dependent on another view, create a DBField with the 
                    '      constructor that looks like:
                    '          New Utilities.DBField(cProject.ViewName, cProject.FnViewAlias(Work_Orders.Fields.GUID.ToString), cProject.Fn(Work_Orders.Fields.GUID.ToString))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.GUID), Fields.GUID.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Site), Fields.Site.ToString)
                    'General_Order_Number
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Number), Fields.General_Order_Number.ToString)
                    '----- WORK PACKAGE FIELDS
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Order_Number), Fields.Order_Number.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.ResourceManagerGUID), Fields.ResourceManagerGUID.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Resource_Approval_Status), Fields.Resource_Approval_Status.ToString)

                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Resource_Notes), Fields.Resource_Notes.ToString)

                    ' The component columns come from the approval-list instance ca, not from cm.
                    .Add(ca.ViewFieldItem(WorkProjectApprovalList.Fields.Component_Number_or_Name), Fields.Component_Number_or_Name.ToString)
                    .Add(ca.ViewFieldItem(WorkProjectApprovalList.Fields.ComponentType), Fields.ComponentType.ToString)

                    ' Fn called without includeTableName returns the bare member name, so
                    ' Fn(Fields.Package_Name) gives "Package_Name", the same alias that the
                    ' ToString form used in the other Add calls would give.
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Package_Name), Fn(Fields.Package_Name))

                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Organization), Fields.Organization.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Building), Fields.Building.ToString)
                    'Open_Date
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Open_Date), Fields.Open_Date.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Close_Date), Fields.Close_Date.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.Subscriber_Name), Fields.Subscriber_Name.ToString)

                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.SiteGUID), Fields.SiteGUID.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_1), Fn(Fields.General_Order_Miscellaneous_1))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_2), Fn(Fields.General_Order_Miscellaneous_2))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_3), Fn(Fields.General_Order_Miscellaneous_3))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_4), Fn(Fields.General_Order_Miscellaneous_4))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_5), Fn(Fields.General_Order_Miscellaneous_5))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_6), Fn(Fields.General_Order_Miscellaneous_6))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_7), Fn(Fields.General_Order_Miscellaneous_7))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_8), Fn(Fields.General_Order_Miscellaneous_8))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_9), Fn(Fields.General_Order_Miscellaneous_9))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Miscellaneous_10), Fn(Fields.General_Order_Miscellaneous_10))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Date_1), Fn(Fields.General_Order_Date_1))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Date_2), Fn(Fields.General_Order_Date_2))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Date_3), Fn(Fields.General_Order_Date_3))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Date_4), Fn(Fields.General_Order_Date_4))
                    .Add(cm.ViewFieldItem(WorkProjectFullApprovalStatus.Fields.General_Order_Date_5), Fn(Fields.General_Order_Date_5))

                End With

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Returns a new list on each call, holding a fresh WorkProjectFullApprovalStatus
            ''' instance.
            ''' </summary>
            Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim viewList = New System.Collections.Generic.List(Of IClsDatabaseView)

                viewList.Add(New WorkProjectFullApprovalStatus)

                Return viewList
            End Function

            ''' <summary>
            ''' Cache for the field collection; it stays Nothing until ViewFields or ViewFieldItem
            ''' first asks for it, and after that the same collection is returned.
            ''' </summary>
            Dim m_DbFields As Utilities.DBFieldCollection
            ''' <summary>
            ''' Serves both the DataFields and the ViewFields interface members from one lazily
            ''' built collection, so GetFields runs only while the cache is empty.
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
            Public ReadOnly Property ViewFieldItem(ByVal whichField As WorkProjectFullApprovalStatusComponents.Fields) As Utilities.DBField
                Get
                    ' Going through ViewFields fills the cache on first use. The lookup then goes
                    ' by the member's name, so it depends on GetFields having registered that
                    ' exact alias.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Fn's qualified form and both interface name members read ViewNameShared, so they
            ''' always report the same name.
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
