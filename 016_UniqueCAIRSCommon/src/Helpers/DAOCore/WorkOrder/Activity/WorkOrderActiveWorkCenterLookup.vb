Imports System.Collections.Generic
Imports System.Data
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.WorkOrder.Activity
	''' DAO Class that inherits from BaseManagedQuery.
	Public Class WorkOrderActiveWorkCenterLookup
		Inherits BaseManagedQuery(Of Unique.DTO.Table.WorkOrderWorkCenterAssoc.DTOBasic)

		Private m_posOrderGuid As Integer   ' The position of the OrderGuid column in parameter array.


		Protected Overrides Sub InitProperties()
			MyBase.InitProperties()
			MyBase.InitCommand()
		End Sub

		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

			MyBase.AddSelectClause(sqlBuilder)
			sqlBuilder.AddFromClause()
			sqlBuilder.AddRawSQLText(MyBase.TableOrViewName())
			sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression("Current_Status", "=", CType(0, Byte), DbType.Byte)
            sqlBuilder.AddAndClause()
            ' The returned index is stored so TryLoadFirstActive can set this parameter on each
            ' call; the value given here is always overwritten there.
            m_posOrderGuid = sqlBuilder.AddSQLExpression("OrderGUID", "=", Guid.Empty, DbType.Guid).Value

            ' Sorting by time frame, then position, decides which active link TryLoadFirst returns
            ' when several match.
            Dim orderList As New List(Of SortItem)
            orderList.Add(New SortItem("Time_Frame"))
            orderList.Add(New SortItem("PositionInTimeFrame"))
            sqlBuilder.AddOrderByFromSortList(orderList)
        End Sub

        ''' Provide a fast way to get the active workcenter for a given workorder. 
        ''' this relies on the current status
        ''' @param workOrderGuid  The GUID of the work order on which to search.
        ''' @return a WorkOrderWorkcenterAssoc.DTOBasic for the first workcenter returned by the query.
        ''' 
        Public Overloads Function TryLoadFirstActive(ByVal workOrderGuid As Guid) As Unique.DTO.Table.WorkOrderWorkCenterAssoc.DTOBasic
            ' Relies on ConfigureBuilder having stored the index; each call replaces the previous
            ' work order.
            m_dbCommand.Parameters(m_posOrderGuid).Value = workOrderGuid
            Return TryLoadFirst()
        End Function
	End Class
End Namespace
