' Defines a grouped database view with one row per connection group and its primary site, plus
' path counts and an availability percentage. GetFields marks the identifying columns as GroupBy
' and takes the count and percentage expressions from the helpers of CombinedFillPercentage, all
' built over a CombinedFillPercentage.QuerySchema. CreateViewSelectQueryText writes the SELECT,
' the joins to site and connection paths, an OUTER APPLY subquery over cross paths, and a GROUP BY
' built from the same cached columns. ViewFields caches the column list in the shared m_DbFields.
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema

Namespace Schema
  Partial Public Class View
    <DBField_InitializeFieldNames(False)>
    Public Class ConnectionGroupFillPercentageList
      Implements IClsDatabaseView, IClsDataDefinition

      Public Enum Fields
        GUID
        Connection_Name
        SiteGUID
        Primary_Site
        Total_Paths
        Total_Working
        Total_Bad
        Total_In_Use
        Total_Reserved
        Percent_Available
      End Enum

      Public Sub New()
      End Sub

      Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retVar As New Meta.DBSchema.MetaSchemaProperties

        retVar.ActionClass.Add("ConnectionGroup")

        Return retVar
      End Function

      ''' <summary>
      ''' The four identifying columns carry SqlAggregateType.GroupBy, and CreateGroupByClause later
      ''' reads this from ViewFields; the computed columns carry no aggregate type. Each computed
      ''' column is a DBField with an empty first argument and an expression returned by a
      ''' CombinedFillPercentage helper that is given this sch.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection


        Dim sch As New CombinedFillPercentage.QuerySchema

        Dim coll As New DBFieldCollection

        coll.Add(sch.ConnectionGroup(ConnectionGroup.Fields.GUID), Fields.GUID.ToString(), SqlAggregateType.GroupBy)
        coll.Add(sch.ConnectionGroup(ConnectionGroup.Fields.Connection_Name), Fields.Connection_Name.ToString(), SqlAggregateType.GroupBy)
        coll.AddWithoutRelationship(sch.ConnectionGroup(ConnectionGroup.Fields.SiteGUID), Fields.SiteGUID.ToString(), SqlAggregateType.GroupBy)

        coll.Add(sch.Site(Site.Fields.Site), Fields.Primary_Site.ToString(), SqlAggregateType.GroupBy)

        coll.Add(New DBField("", CombinedFillPercentage.GetField_TotalPaths(sch), Fields.Total_Paths.ToString(), GetType(Integer)))
        coll.Add(New DBField("", CombinedFillPercentage.GetField_TotalWorking(sch), Fields.Total_Working.ToString(), GetType(Integer)))
        coll.Add(New DBField("", CombinedFillPercentage.GetField_TotalBad(sch), Fields.Total_Bad.ToString(), GetType(Integer)))
        coll.Add(New DBField("", CombinedFillPercentage.GetField_TotalInUse(sch), Fields.Total_In_Use.ToString(), GetType(Integer)))
        coll.Add(New DBField("", CombinedFillPercentage.GetField_TotalReserved(sch), Fields.Total_Reserved.ToString(), GetType(Integer)))

        ' Percent_Available is typed String, while the five counts are typed Integer.
        coll.Add(New DBField("", CombinedFillPercentage.GetField_PercentAvailable(sch), Fields.Percent_Available.ToString(), GetType(String)))

        Return coll
      End Function

      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get

          Dim sch As New CombinedFillPercentage.QuerySchema

          Dim CreateViewSelectQueryBuffer As New System.Text.StringBuilder(1024)
          CreateViewSelectQueryBuffer.Append(CreateSelectClause(ViewFields, databaseType))
          CreateViewSelectQueryBuffer.Append(FROM)

          Dim sql As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(CreateViewSelectQueryBuffer)

          sql.AddInnerJoin(sch.ConnectionGroup.TableName, sch.ConnectionGroup.Fn(ConnectionGroup.Fields.SiteGUID), sch.Site.TableName, sch.Site.Fn(Site.Fields.GUID), True, Nothing, False)
          ' Connection paths are a left outer join, so a group with no paths still has a row.
          sql.AddLeftOuterJoin(sch.ConnectionGroup.TableName, sch.ConnectionGroup.Fn(ConnectionGroup.Fields.GUID), sch.ConnectionPath.TableName, sch.ConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID), False, Nothing, False)

          ' OUTER APPLY runs the subquery in parentheses once per joined row. It picks at most one
          ' cross path (TOP 1) whose ConnectionPathGUID matches the current connection path and
          ' whose cross connect has a non-null AssignmentGUID. A path with no such cross path
          ' keeps its row, with a null result.
          CreateViewSelectQueryBuffer.Append(OUTERAPPLY)
          CreateViewSelectQueryBuffer.Append("(")
          CreateViewSelectQueryBuffer.Append("Select TOP 1 ")
          CreateViewSelectQueryBuffer.Append(sch.CrossPath.Fn(CrossPath.Fields.GUID, True))
          CreateViewSelectQueryBuffer.Append(FROM)

          ' The same DAOSqlJoin writes this join into the buffer, so it lands inside the subquery
          ' after its FROM; moving these appends would change which query the join belongs to.
          sql.AddInnerJoin(sch.CrossPath.TableName, sch.CrossPath.Fn(CrossPath.Fields.CrossConnectGUID), sch.CrossConnect.TableName, sch.CrossConnect.Fn(CrossConnect.Fields.GUID), True, Nothing, False)

          CreateViewSelectQueryBuffer.Append(WHERE)
          CreateViewSelectQueryBuffer.Append(SQLCompareFieldExpr(sch.ConnectionPath.Fn(ConnectionPath.Fields.GUID, True), sch.CrossPath.Fn(CrossPath.Fields.ConnectionPathGUID, True), False, "="))
          CreateViewSelectQueryBuffer.Append([AND])
          CreateViewSelectQueryBuffer.Append(sch.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True))
          CreateViewSelectQueryBuffer.Append(" Is Not NULL")

          CreateViewSelectQueryBuffer.Append(") AS ")
          ' The alias for the subquery is taken from the CrossASSIGNED member of the QuerySchema.
          CreateViewSelectQueryBuffer.Append(sch.CrossASSIGNED)

          ' GROUP BY comes last and is built from the same cached ViewFields as the SELECT clause.
          CreateViewSelectQueryBuffer.Append(CreateGroupByClause(ViewFields, databaseType))

          Return CreateViewSelectQueryBuffer.ToString

        End Get
      End Property

      ''' <summary>
      ''' Returns the name of the enum member, with "ConnectionGroupFillPercentageList." in front
      ''' when includeViewName is True.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then Return ViewNameShared & "." & whichField.ToString
          Return whichField.ToString
        End Get
      End Property

      ''' <summary>
      ''' Shared cache: the first call from any instance builds the columns, and all later calls
      ''' return that same collection.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          ' Use existing field definitions if they are already defined for instance of view object (such as from a prior call to this procedure, or by UpdateDbFieldsToReferenceCurrentTable()
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get

      End Property
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          ' Use existing field definitions if they are already defined for instance of view object (such as from a prior call to this procedure, or by UpdateDbFieldsToReferenceCurrentTable()
          If IsNothing(m_DbFields) Then m_DbFields = ViewFields
          Dim retField As DBField = m_DbFields.Item(whichField.ToString)
          Return retField
        End Get
      End Property

      Private Shared WithEvents m_DbFields As DBFieldCollection

      Private Const ViewNameShared As String = "ConnectionGroupFillPercentageList" ' default view name

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class

  End Class

End Namespace
