' Looks up which billed assignment an EquipmentServiceAssignedItem belongs to by selecting its
' BilledAssignmentGUID through the scalar loader keyed on the item GUID.
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Helpers.Table.BilledAssignment
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CAIRS.Common.Helpers.DTOBasic.DailyWork
Imports Unique.Utilities.SharpDevelop
Imports Unique.Utilities.Serialization
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Billing
	Public Class BilledAssnItemLoadBilledAssnGuid
		Inherits DAODataCommand.ScalarLoaderByGUID(Of EquipmentServiceAssignedItem)

#Region "constructors"

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
			MyBase.New(e)
		End Sub

#End Region

#Region " SQL FIELD LISTS "

		Protected Overrides Function SelectClauseFieldList() As String
			Return Sch.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID)
		End Function

#Region " -- Public functions for retrieving data -- "

        Public Function LoadBilledAssnGuid(ByVal itemGuid As Guid) As Guid
            ' CType unboxes the scalar result: in VB an Object that is Nothing converts to
            ' Guid.Empty, while a value of another type, such as DBNull, throws
            ' InvalidCastException.
            Return CType(ExecuteScalar(itemGuid), Guid)
        End Function

#End Region

#End Region

	End Class
End Namespace
