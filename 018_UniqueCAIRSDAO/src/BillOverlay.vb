Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions

''' <summary>
''' Bill overlays, sorted by parent GUID, with their own list and InsertUpdate displays.
''' </summary>
Public Class BillOverlay
	Inherits DAOBase

#Region "Methods"

#Region "Methods - Shared"

	Public Sub New()
		MyBase.New(GetSettings())
	End Sub

	Private Shared Function GetSettings() As DAOBaseHelper
		Dim rVal As New DAOBaseHelper(New Common.Actions.BillOverlay, "Billing Overlay")
		rVal.SourceSchema = New Common.Schema.BillOverlay
		rVal.PrimarySortField = Common.Schema.BillOverlay.Fields.Overlay_Name.ToString
		rVal.Displays.InsertUpdate = GetType(BillOverlay).Name & ".InsertUpdate"
		rVal.Displays.List = GetType(BillOverlay).Name & ".List"

		Return rVal
	End Function

#End Region

#Region "Methods - Protected"
	''' <summary>
	''' A load-on-demand request can name the display used for saving. In that case the list is
	''' built with that display, filtered by the parent GUID field. Without that key the
	''' standard list applies.
	''' </summary>
	Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)

		'I know I hate This if-then-else's as well but I need to make sure my changes 
		'don't break the existing setup for other objects on the website!
		If p_modelState.HashTable.Contains("LoadOnDemand_DisplayKeyForSave") Then
			Dim lodSaveTemplateDisplayKey As String = p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave").ToString
			DoList(p_modelState, lodSaveTemplateDisplayKey, m_settings.ParentGuidFieldName, DoList_OrderByClause())
		Else
			MyBase.DoList(p_modelState)
		End If

	End Sub

#End Region

#End Region

End Class
