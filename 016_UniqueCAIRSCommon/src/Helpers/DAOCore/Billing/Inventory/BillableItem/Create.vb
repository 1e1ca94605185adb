Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Billing.Inventory.BillableItem
	''' <summary>
	''' Create the BIQ record for a billable item.
	''' </summary>
	Public Class Create
		Inherits DAODataCommand.BaseInsertCommand(Of EquipmentServiceItem)

		''' <summary>
		''' Constructor
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Constructor
		''' </summary>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
			MyBase.New(e)
		End Sub

		''' <summary>
		''' Constructor
		''' </summary>
		''' <param name="cnx"></param>
		''' <remarks></remarks>
		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.New(cnx)
		End Sub

		''' <summary>
		''' Constructor
		''' </summary>
		''' <param name="manager"></param>
		''' <remarks></remarks>
		Public Sub New(ByVal manager As IDAOManager)
			MyBase.New(manager)
		End Sub

		''' <summary>
		''' Field order fixes the parameter positions that AddDefaultRecord writes by index: 0 GUID,
		''' 1 EquipmentServiceMainGUID, 2 Serial_Number, 3 SiteGUID, 4 Item_Status, 5
		''' Total_Quantity_Available. Reordering or inserting fields here must be matched there.
		''' </summary>
		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)

			' AutoCalc: GUID
			sqlBuilder.AddField(Sch.Fn(EquipmentServiceItem.Fields.GUID), Guid.Empty, DbType.Guid)

			' AutoCalc: EquipmentServiceMainGUID
			sqlBuilder.AddField(Sch.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), Guid.Empty, DbType.Guid)

			' AutoCalc: Serial_Number
			sqlBuilder.AddField(Sch.Fn(EquipmentServiceItem.Fields.Serial_Number), "(none)", DbType.String)

			' Site_GUID
			sqlBuilder.AddField(Sch.Fn(EquipmentServiceItem.Fields.SiteGUID), Guid.Empty, DbType.Guid)

			' Item_Status
			sqlBuilder.AddField(Sch.Fn(EquipmentServiceItem.Fields.Item_Status), CByte(DTO.Table.EquipmentServiceItem.ItemStatus.Existing), DbType.Byte)

			' Total_Quantity_Available
			sqlBuilder.AddField(Sch.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available), 0, DbType.Decimal)

		End Sub

		''' <summary>
		''' Add an Equipment Service Item record for this billing information query
		''' </summary>
		''' <param name="billableCostGuid">the billable cost record guid </param>
		Public Function AddDefaultRecord(billableCostGuid As Guid) As Guid
			' The guid is made here so the caller gets the key of the row just inserted.
			Dim newBiqGuid As Guid = Guid.NewGuid()
			AddDefaultRecord(billableCostGuid, newBiqGuid)
			Return newBiqGuid
		End Function

		''' <summary>
		''' Add an Equipment Service Item record for this billing information query
		''' </summary>
		''' <param name="billableCostGuid">the billable cost record guid </param>
		''' <param name="newRecordGuid">the new record guid </param>
		Public Sub AddDefaultRecord(billableCostGuid As Guid, newRecordGuid As Guid)
			m_dbCommand.Parameters(0).Value = newRecordGuid
			m_dbCommand.Parameters(1).Value = billableCostGuid
			m_dbCommand.Parameters(2).Value = "(none)" ' should not be null
			' SiteGUID goes in as NULL, so the default record has no site. Parameters 4 and 5 are
			' never touched and keep their build-time values, Available and 0.
			m_dbCommand.Parameters(3).Value = DBNull.Value
			DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
		End Sub

	End Class
End Namespace
