' Two organization queries: one returns every organization under a given parent GUID as a
' DataTable, the other returns the highest LevelNumber in the org level table. Each builds its SQL
' once in ConfigureBuilder through the constructor's InitCommand call. Only the first takes a
' parameter, whose index is stored for rebinding on each call.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Organization


    Public Class LoadChildrenAndPeersForParent
        Inherits BaseSchemaCommand(Of OrgData)

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
            'select * from table where parentOrgGuid  = _val_guid_
            sqlBuilder.AddSelectAllFromTable(Sch.TableName)

            sqlBuilder.AddWhereClause()
            ' Equality means root organizations, whose ParentGUID is NULL, never match here;
            ' LoadRootOrganizationList covers those.
            m_posParentGuid = sqlBuilder.AddSQLExpression(Sch.Fn(OrgData.Fields.ParentGUID), "=", Guid.Empty, DbType.Guid)
        End Sub

        ''' <summary>
        ''' Reuses the prepared command, so only the parameter value changes between calls.
        ''' </summary>
        Public Function LoadChildAndPeerList(parentGuid As Guid) As DataTable
            m_dbCommand.Parameters(m_posParentGuid).Value = parentGuid
            Return Me.DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)
        End Function

        Private m_posParentGuid As Integer
    End Class

    Public Class GetMaxOrgLevel
        Inherits BaseSchemaCommand(Of OrgLevel)

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
            sqlBuilder.AddSelectClause()
            ' TOP 1 combined with the descending sort gives the maximum: for levels 1, 2 and 3 the
            ' rows come back 3, 2, 1 and only 3 is kept.
            sqlBuilder.AddTopClause(1)
            Dim listOfFields As New List(Of ISelectField)
            listOfFields.Add(SelectField.CreateMatching(Sch.Fn(OrgLevel.Fields.LevelNumber), SQLAggregateFunction.None))
            sqlBuilder.AddFieldsForSelectClause(listOfFields)

            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)

            Dim listOfSortItems As New List(Of SortItem)
            listOfSortItems.Add(New SortItem(Sch.Fn(OrgLevel.Fields.LevelNumber), SortItem.SortDirection.Descending))
            sqlBuilder.AddOrderByFromSortList(listOfSortItems)
        End Sub

        Public Function GetMaxLevel() As Nullable(Of Byte)
            ' ConvHelper.TryByte converts the scalar to a nullable Byte, matching the Byte range
            ' of organization levels.
            Return ConvHelper.TryByte(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
        End Function

    End Class


End Namespace
