' Defines the view of work projects with no close date that have packages awaiting RM approval.
' GetFields starts from the work project's own fields and adds site, organization, building,
' circuit, directory number and package approval status columns. It also adds a correlated
' subquery that totals pending approvals from WorkProjectRMPendingApprovalSource.
' CreateViewSelectQueryText supplies the joins that make those columns resolvable, so the two must
' stay in step: every table or view a field refers to has to be joined in the FROM clause. Fields
' are built lazily through ViewFields and looked up by enum name through the Fn and item
' accessors.
Imports System.Text
Imports Unique.CoreBase.Utility
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#Region "InsertReplaceHere"

Namespace Schema

Partial Public Class View

    '''<summary>
    ''' Represents an open Work Project (General Order) record with packages pending RM approval
    '''</summary>
    Partial Public Class WorkProjectRMPendingApproval
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Meta Properties"

        ''' <summary>
        ''' Tags the view's schema metadata with the action class WorkOrder.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("WorkOrder")
            Return props
        End Function

#End Region

#Region "View Fields"


#Region "Fields collection"

        Private Function GetFields() As DBFieldCollection
            Dim p As New WorkProject
            Dim v As New View.WorkProjectRMPendingApprovalSource
            Dim bldg As New Building
            Dim siteTable As New Site
            Dim org As New OrgData
            Dim wpl As New View.WorkPackageList
            Dim ckt As New Circuit
            Dim number As New View.PrimaryNumberOnSet
            Utility.UpdateDbFieldsToReferenceCurrentTable(v)
            ' Return a collection of Database Fields
            Dim dbfields As DBFieldCollection = p.DBFields

            ' Each extra column is added under its AdditionalFields name with no aggregate, since
            ' this view's query has no GROUP BY.
            dbfields.Add(siteTable(Site.Fields.Site), AdditionalFields.Site.ToString, DBField.SqlAggregateType.None)
            dbfields.Add(org(OrgData.Fields.Organization_Name), AdditionalFields.Organization_Name.ToString, DBField.SqlAggregateType.None)
            dbfields.Add(bldg(Building.Fields.Building_Name), AdditionalFields.Building_Name.ToString, DBField.SqlAggregateType.None)
            ' This is a correlated subquery: for each project row it sums
            ' Total_Pending_Resource_Approval over the pending-source rows whose ProjectGUID
            ' equals the project's GUID. Example: if that view holds 2 for the project, this
            ' column is 2, repeated on every package row of that project.
            Dim pendingQuery As String = "(SELECT SUM(" + v.Fn(WorkProjectRMPendingApprovalSource.Fields.Total_Pending_Resource_Approval) + ") FROM " + v.ViewName + _
                                         WHERE + SQLCompareFieldExpr(v.Fn(WorkProjectRMPendingApprovalSource.Fields.ProjectGUID, True), p.Fn(WorkProject.Fields.GUID, True), False, "=") + ")"
            Dim f = New DBField(v.ViewName, pendingQuery, AdditionalFields.Total_Pending_Resource_Approval.ToString, GetType(Integer))
            ' The field's expression is already a complete subquery, so it is flagged not to have
            ' a table name included when the view text is built.
            f.IncludeTableNameWhenBuildingTextForDbView = False
            dbfields.Add(f)
            dbfields.Add(ckt(Circuit.Fields.Circuit_Name), AdditionalFields.Circuit_Name.ToString, DBField.SqlAggregateType.None)
            ' The directory number comes from the PrimaryNumberOnSet view, and its TableName is
            ' reset to that view's name, matching the source joined by the last left outer join
            ' below.
            Dim numberFromView As DBField = number.ViewFieldItem(PrimaryNumberOnSet.Fields.Directory_Number)
            numberFromView.TableName = number.ViewName
            dbfields.Add(numberFromView, AdditionalFields.Directory_Number.ToString, DBField.SqlAggregateType.None)
            Dim packageFromView As DBField = wpl.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.Resource_Approval_Status)
            packageFromView.TableName = wpl.ViewName
            ' PermName is replaced by the column's name within the WorkPackageList view, which is
            ' the source joined in the FROM clause.
            packageFromView.PermName = packageFromView.NameInView
            dbfields.Add(packageFromView, AdditionalFields.Resource_Approval_Status.ToString, DBField.SqlAggregateType.None)
            Return dbfields
        End Function

        Private m_pendingApprovalFields As WorkProjectPendingApprovalFields
        Public ReadOnly Property PendingApprovalFields As WorkProjectPendingApprovalFields
            Get
                ' Created once per instance and given this view, so callers holding the base type
                ' get the RM-specific count expression.
                If m_pendingApprovalFields Is Nothing Then
                    m_pendingApprovalFields = New RMPendingApprovalFields(Me)
                End If
                Return m_pendingApprovalFields
            End Get
        End Property

        Partial Friend Class RMPendingApprovalFields
            Inherits WorkProjectPendingApprovalFields

            Public Overrides ReadOnly Property CountFieldExpr As String
                Get
                    ' Overrides the count expression with the pending-source view's
                    ' Total_Pending_Resource_Approval column name, without a view prefix.
                    Return m_schRMPending.Fn(WorkProjectRMPendingApprovalSource.Fields.Total_Pending_Resource_Approval)
                End Get
            End Property

        End Class

#End Region

#End Region

#Region "View Functions"

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim p As New WorkProject
                Dim v As New View.WorkProjectRMPendingApprovalSource
                Dim bldg As New Building
                Dim siteTable As New Site
                Dim org As New OrgData
                Dim wpl As New View.WorkPackageList
                Dim ckt As New Circuit
                Dim number As New View.PrimaryNumberOnSet

                Dim str As New StringBuilder(1024)
                str.Append(CreateSelectClause(ViewFields, databaseType))
                str.Append(FROM)

                ' The inner join to the pending-source view keeps only projects that have a row
                ' there, which means at least one package with RM status 0. The True argument
                ' writes the project table name first, and later joins pass False to chain onto
                ' it.
                str.Append(SQLInnerJoin(p.TableName, p.Fn(WorkProject.Fields.GUID), v.ViewName, v.Fn(WorkProjectRMPendingApprovalSource.Fields.ProjectGUID), True))
                ' Site is an inner join, so a project without a matching site row is dropped;
                ' organization and building are left outer joins and may come back null.
                str.Append(SQLInnerJoin(p.TableName, p.Fn(WorkProject.Fields.SiteGUID), siteTable.TableName, siteTable.Fn(Site.Fields.GUID), False))
                str.Append(SQLLeftOuterJoin(p.TableName, p.Fn(WorkProject.Fields.OrganizationGUID), org.TableName, org.Fn(OrgData.Fields.GUID), False))
                str.Append(SQLLeftOuterJoin(p.TableName, p.Fn(WorkProject.Fields.BuildingGUID), bldg.TableName, bldg.Fn(Building.Fields.GUID), False))
                ' The inner join to WorkPackageList gives one row per package of the project, so
                ' the project columns and the pending total repeat on each package row. Circuit
                ' and directory number are then joined per package and may be null.
                str.Append(SQLInnerJoin(p.TableName, p.Fn(WorkProject.Fields.GUID), wpl.ViewName, wpl.Fn(WorkPackageList.Fields.ProjectGUID), False))
                str.Append(SQLLeftOuterJoin(wpl.ViewName, wpl.Fn(WorkPackageList.Fields.CircuitGUID), ckt.TableName, ckt.Fn(Circuit.Fields.GUID), False))
                str.Append(SQLLeftOuterJoin(wpl.ViewName, wpl.Fn(WorkPackageList.Fields.SetMainGUID), number.ViewName, number.Fn(View.PrimaryNumberOnSet.Fields.GUID), False))
                str.Append(WHERE)
                'any projects classified as closed will be excluded
                str.Append(SQLExpr(p.Fn(WorkProject.Fields.Project_Close_Date), " IS ", DBNull.Value, GetType(DateTime)))

                Return str.ToString
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns a fully qualified reference to the specified field name.</para>
        ''' </summary>
        ''' <param name="whichField"></param>
        Public ReadOnly Property FnAdditional( _
            ByVal whichField As WorkProjectRMPendingApproval.AdditionalFields, _
            Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Same naming rule as Fn, but for the added columns. Example: Site alone, or the
                ' view name followed by .Site when includeViewName is True.
                If includeViewName Then
                    Return ViewNameShared & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns a fully qualified reference to the specified field name.</para>
        ''' </summary>
        ''' <param name="whichField"></param>
        Public ReadOnly Property Fn( _
            ByVal whichField As WorkProject.Fields, _
            Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Takes WorkProject.Fields because the view's base columns come from the work
                ' project's field collection.
                If includeViewName Then
                    Return ViewNameShared & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property


        ''' <summary>
        ''' <para>Returns a reference to the specified field name.</para>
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
        ''' <para>Returns a reference to the specified field name.</para>
        ''' </summary>
        ''' <param name="whichField"></param>
        Public ReadOnly Property ViewFieldItem( _
            ByVal whichField As WorkProject.Fields) As DBField
            Get
                ' Goes through ViewFields, which builds the collection on first use, and finds the
                ' field by the enum member's name; the added columns are reached through
                ' AdditionalViewFieldItem.
                Return Me.ViewFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property AdditionalViewFieldItem( _
            ByVal whichField As WorkProjectRMPendingApproval.AdditionalFields) As DBField
            Get
                Return Me.ViewFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns the name of this view.</para>
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


#End Region


    End Class

End Class
End Namespace
#End Region
