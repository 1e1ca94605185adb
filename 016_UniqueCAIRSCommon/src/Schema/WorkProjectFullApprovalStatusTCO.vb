' Builds the creation SELECT for the TCO variant of the full approval status view. It has the same
' query shape as WorkProjectFullApprovalStatus, including the computed ResourceManagerGUID column
' and the same join nesting. The difference is that project rows come from
' WorkProjectWithManagerRefTCO instead of WorkProjectWithManagerRef. The column list comes from
' this class's own ViewFields, and Fn maps its Fields members to column names.
Imports Unique.DTO

Namespace Schema
Partial Public Class View
    Partial Public Class WorkProjectFullApprovalStatusTCO
        Implements Utilities.IClsDataDefinition, IClsDependentViews, IClsDatabaseView


        Public Sub New()
        End Sub

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("WorkOrder")
            Return props
        End Function

        ''' <summary>
        ''' Only the schema behind bmSchema differs from the non-TCO query. The joins read SiteGUID,
        ''' GUID, SwitchGUID, OrganizationGUID and BuildingGUID from WorkProjectWithManagerRefTCO,
        ''' so that view must expose all five.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim buildingschema As New DTO.Table.Building.SchemaName
                Dim bmSchema As New DTO.View.WorkProjectWithManagerRefTCO.SchemaName
                Dim siteSchema As New DTO.Table.Site.SchemaName
                Dim workPackageListSchema As New DTO.View.WorkPackageList.SchemaName
                Dim switchSchema As New DTO.Table.Switch.SchemaName
                Dim orgSchema As New DTO.Table.OrgData.SchemaName

                Dim specialFields As New Utilities.DBFieldCollection
                specialFields.Add(Me.ViewFieldItem(Fields.ResourceManagerGUID))
                Dim sb As New Text.StringBuilder(1024)
                sb.Append(Schema.View.CreateSelectClause(Me.ViewFields, databaseType, specialFields))
                sb.Append(CreateViewSelectQueryText_CreateSpecialField(Fields.ResourceManagerGUID))

                ' Same nesting as the non-TCO view: Site is inner-joined, work packages are
                ' right-joined on ProjectGUID, Switch and Building are left-joined, and OrgData is
                ' right-joined around the group.
                sb.Append(String.Format(" FROM {0} RIGHT OUTER JOIN
                         {1} RIGHT OUTER JOIN
                         {2} INNER JOIN
                         {3} ON {4} = {5} ON {6} = {7} LEFT OUTER JOIN
                         {8} ON {9} = {10} ON {11} = {12} LEFT OUTER JOIN
                         {13} ON {14} = {15}",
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
                         buildingschema.TableOrViewName(),
                         bmSchema.FnBuildingGUID(True),
                         buildingschema.FnGUID(True)))

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare member name, or the view name, a dot and the member name when
        ''' includeTableName is True.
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

    End Class
End Class
End Namespace
