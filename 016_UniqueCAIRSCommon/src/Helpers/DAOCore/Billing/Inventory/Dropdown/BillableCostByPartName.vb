' Two dropdown queries that differ only in which EquipmentServiceMain field is shown and sorted
' on. BillableCostByPartName shows the part name, with the equipment/service name as the secondary
' column, and BillableCostByEquipmentName swaps the two. All query building and loading comes from
' BaseBillableCostOnly.
Imports Enterprise = Unique.DTO.Table
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports UniqueDto = Unique.DTO.Table

Namespace Helpers.DAOCore.Billing.Inventory.Dropdown
Public Class BillableCostByPartName
    Inherits BaseBillableCostOnly

#Region "constructors"
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As CoreBase.Root.DAOCore.IConnectionManager)
        MyBase.New(p_cnx)
    End Sub
#End Region
#Region "Configure Builder Variables"
    Protected Overrides ReadOnly Property PrimaryDataField As EquipmentServiceMain.Fields
		Get
			' Because Part_Name is not Equipment_or_Service_Name, the base wraps it so a null part
			' name appears as '(none)', and rows are ordered by part name.
			Return EquipmentServiceMain.Fields.Part_Name
		End Get
	End Property

    Protected Overrides ReadOnly Property SecondaryDataField As EquipmentServiceMain.Fields
		Get
			Return EquipmentServiceMain.Fields.Equipment_or_Service_Name
		End Get
	End Property
#End Region

End Class

Public Class BillableCostByEquipmentName
    Inherits BaseBillableCostOnly

#Region "constructors"
    Public Sub New(ByVal useDynamicBilling As Boolean)
        MyBase.New(useDynamicBilling)
    End Sub
    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As CoreBase.Root.DAOCore.IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As CoreBase.Root.DAOCore.IConnectionManager)
        MyBase.New(p_cnx)
    End Sub
#End Region

#Region "Configure Builder Variables"
    Protected Overrides ReadOnly Property PrimaryDataField As EquipmentServiceMain.Fields
		Get
			' Equipment_or_Service_Name is the one field the base selects without the '(none)'
			' fallback; it also becomes the sort column.
			Return EquipmentServiceMain.Fields.Equipment_or_Service_Name
		End Get
	End Property

	Protected Overrides ReadOnly Property SecondaryDataField As EquipmentServiceMain.Fields
		Get
			Return EquipmentServiceMain.Fields.Part_Name
		End Get
	End Property
#End Region

End Class
End Namespace
