' Wraps one row of a work-order or work-project table and exposes its key GUIDs through column
' ordinals found once in the constructor. The project flag picks which schema's names are looked
' up, and each property then reads the live row through bc by stored table and index. A column the
' table lacks is marked -1, which only WorkOrderGUID, IsTroubleTicket and ProjectGUID test.
' AllowedChargeTypes is a cache tied to the account GUID current when it was set.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

''' <summary>
''' This is a model class that provides access to the columns in the 
''' DB view, WorkOrderList or WorkProjectList
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class WorkOrderInfo
	''' <summary>
	''' The table and index are kept in place of the row, so the row must stay at this index for bc
	''' to return it.
	''' </summary>
	Private m_workOrderInfoTable As DataTable
	Private m_rowIndex As Int32
	Private m_PackageGUID As Guid

	Private m_OrderGuid As Guid
	''' <summary>
	''' Ordinals of columns in m_workOrderInfoTable, or -1 when the column is absent.
	''' </summary>
	Private m_posWorkOrderGuid As Int32
	Private m_posIsTrouble As Int32
	Private m_posProjectGuid As Int32
	Private m_posSiteGuid As Int32
	Private m_posBuidingGuid As Int32
	Private m_posSwitchGuid As Int32
	Private m_posOrganizationGuid As Int32
	Private m_posSubscriberGuid As Int32
	Private m_posAccountGuid As Int32
	Private m_posBuildingGUID As Int32
	Private m_posTCOGuid As Int32
	Private m_modelPackageFields As Utilities.ModelState

	Private m_fromProject As Boolean
	Private m_LastAccountGuidForType As Guid?
	Private m_AllowedChargeTypes As ChargeTypeInfoClass

	''' <summary>
	''' NonSerialized, so the delegate is left out of serialization and is Nothing after
	''' deserializing.
	''' </summary>
	<NonSerialized()> Public OnComponentClosed As ComponentClosed
	Public Delegate Sub ComponentClosed(ByVal sender As Object, ByVal e As EventArgs)

	''' <summary>
	''' Column ordinals are resolved once, from the row's table, and -1 marks a column the table
	''' lacks. Only the table and the row's index are kept, not the row.
	''' </summary>
	Public Sub New(ByVal dr_workOrderInfo As DataRow, Optional ByVal p_fromProject As Boolean = False)
		m_workOrderInfoTable = dr_workOrderInfo.Table
		' The row must already be in its table's Rows, since IndexOf returns -1 otherwise and
		' every read through bc would fail.
		m_rowIndex = m_workOrderInfoTable.Rows.IndexOf(dr_workOrderInfo)
		m_fromProject = p_fromProject

		' Project rows have no work-order or trouble-ticket column, so those ordinals are fixed at
		' -1 and ProjectGUID comes from the WorkProject GUID field.
		If m_fromProject Then
			Dim wp As New WorkProject
			m_posWorkOrderGuid = -1
			m_posIsTrouble = -1
			m_posProjectGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.GUID))
			m_posSiteGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.SiteGUID))
			m_posBuidingGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.BuildingGUID))
			m_posSwitchGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.SwitchGUID))
			m_posOrganizationGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.OrganizationGUID))
			m_posSubscriberGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.SubscriberGUID))
			m_posAccountGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.AccountGUID))
			m_posBuidingGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.BuildingGUID))
			m_posTCOGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkProject.Fields.TCOGuid))

		Else
			Dim wp As New View.WorkOrderAdjustable
			' Names come from the WorkOrderAdjustable view, except the trouble flag, whose column
			' name is the WorkPackageList enum name; ProjectGUID is fixed at -1.
			m_posWorkOrderGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.GUID))
			m_posIsTrouble = GetOrdinalIfFound(dr_workOrderInfo, WorkPackageList.Fields.Is_Trouble_Ticket.ToString)
			m_posProjectGuid = -1
			m_posSiteGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.SiteGUID))
			m_posBuidingGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.BuildingGUID))
			m_posSwitchGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.SwitchGUID))
			m_posOrganizationGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.OrganizationGUID))
			m_posSubscriberGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.SubscriberGUID))
			m_posAccountGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.AccountGUID))
			m_posBuidingGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.BuildingGUID))
			m_posTCOGuid = GetOrdinalIfFound(dr_workOrderInfo, wp.Fn(WorkOrderAdjustable.Fields.TCOGuid))
		End If
	End Sub

	Private Function GetOrdinalIfFound(ByVal dr As DataRow, ByVal columnName As String) As Int32
		If dr.Table.Columns.Contains(columnName) = False Then
			Return -1
		Else
			Dim dc As DataColumn = dr.Table.Columns(columnName)
			Return dc.Ordinal
		End If
	End Function


	''' <summary>
	''' Get and Set
	''' These are not related to the other properties and are added to the workOrderModel.  
	''' This provides a way for the workflow code to share the state of the 
	''' work package with the other FulcrumModule 
	''' </summary>
	''' <remarks></remarks>
	Public Property PackageGUID() As Guid
		Get
			Return m_PackageGUID
		End Get
		Set(ByVal value As Guid)
			m_PackageGUID = value
		End Set
	End Property

	''' <summary>
	''' This is the row of the table that was passed to the constructor.
	''' </summary>
	Public ReadOnly Property bc() As DataRow
		Get
			' The row is fetched anew on each call, so edits made in the table are seen at once.
			Return m_workOrderInfoTable.Rows(m_rowIndex)
		End Get
	End Property

	Public Property WorkOrderGUID() As Guid
		Get
			' With no work-order column, always so for project rows, the GUID given to the setter
			' is returned; otherwise the row's value is returned and the setter's value is not
			' seen.
			If m_posWorkOrderGuid = -1 Then
				Return m_OrderGuid
			Else
				Return CType(bc.Item(m_posWorkOrderGuid), Guid)
			End If
		End Get
		Set(value As Guid)
			m_OrderGuid = value
		End Set
	End Property

	Public ReadOnly Property IsTroubleTicket() As Boolean
		Get
			If m_posIsTrouble = -1 Then
				Return False
			Else
				' An absent column reads as False; a present value goes through
				' ConvHelper.TryBoolean with False as its fallback.
				Return ConvHelper.TryBoolean(bc.Item(m_posIsTrouble), False)
			End If
		End Get
	End Property

	Public ReadOnly Property ProjectGUID() As Guid
		Get
			If m_posProjectGuid = -1 Then
				Return Guid.Empty
			Else
				Return CType(bc.Item(m_posProjectGuid), Guid)
			End If
		End Get
	End Property

	Public ReadOnly Property SiteGUID() As Guid
		Get
			' This getter and the Nullable ones below use the stored ordinal without testing for
			' -1, so their column must be in the table.
			Return CType(bc.Item(m_posSiteGuid), Guid)
		End Get
	End Property

	Public ReadOnly Property BuildingGUID() As Nullable(Of Guid)
		Get
			Return GuidHelper.ObjectToGuid(bc.Item(m_posBuidingGuid))
		End Get
	End Property

	Public ReadOnly Property SwitchGUID() As Nullable(Of Guid)
		Get
			Return GuidHelper.ObjectToGuid(bc.Item(m_posSwitchGuid))
		End Get
	End Property

	Public ReadOnly Property OrganizationGUID() As Nullable(Of Guid)
		Get
			Return GuidHelper.ObjectToGuid(bc.Item(m_posOrganizationGuid))
		End Get
	End Property

	Public ReadOnly Property SubscriberGUID() As Nullable(Of Guid)
		Get
			Return GuidHelper.ObjectToGuid(bc.Item(m_posSubscriberGuid))
		End Get
	End Property

	Public ReadOnly Property AccountGUID() As Nullable(Of Guid)
		Get
			Return GuidHelper.ObjectToGuid(bc.Item(m_posAccountGuid))
		End Get
	End Property

	Public ReadOnly Property TCOGuid() As Nullable(Of Guid)
		Get
			Return GuidHelper.ObjectToGuid(bc.Item(m_posTCOGuid))
		End Get
	End Property

	Public Property AllowedChargeTypes() As ChargeTypeInfoClass
		Get
			' Set under account A and read after the row's account becomes B, this gives Nothing.
			' If either GUID is Nothing, the lifted comparison yields Nothing, which If treats as
			' False, so the cached value is returned.
			If m_LastAccountGuidForType <> AccountGUID Then
				Return Nothing
			End If

			Return m_AllowedChargeTypes
		End Get
		Set(value As ChargeTypeInfoClass)
			m_AllowedChargeTypes = value
			' Records the current account so the getter can tell when the cache belongs to another
			' one.
			m_LastAccountGuidForType = AccountGUID
		End Set
	End Property

	Public Property ModelPackageFields As Utilities.ModelState
		Get
			Return m_modelPackageFields
		End Get
		Set(value As Utilities.ModelState)
			m_modelPackageFields = value
		End Set
	End Property

End Class
