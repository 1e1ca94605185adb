''' <summary>
''' Provides data access for billing account adjustments. The base class is configured by a shared
''' settings builder, and the list is sorted newest first. The code adds one custom action, a
''' per-bill list, which reuses the base list and then marks the amount column as currency. Every
''' other action key passes to the base class.
''' </summary>
Public Class BillingAccountAdjustment

	Inherits DAOBase

    Public Sub New()
        ' Settings is Shared, so it can be evaluated as the argument to MyBase.New before this
        ' instance exists.
        MyBase.New(Settings())

    End Sub

	Private Shared Function Settings() As DAOBaseHelper

		Dim daoSettings As New DAOBaseHelper(New Common.Actions.BillingAccountAdjustment, "Adjustments")
		daoSettings.ParentGuidFieldName = Common.Schema.BillingAccountAdjustment.Fields.BillingAccountGuid.ToString
		daoSettings.SourceSchema = New Common.Schema.BillingAccountAdjustment
		' The DESC suffix puts the most recent Adjustment_Date first.
		daoSettings.PrimarySortField = Common.Schema.BillingAccountAdjustment.Fields.Adjustment_Date.ToString & " DESC"
		daoSettings.Displays.InsertUpdate = "BillingAccountAdjustment.InsertUpdate"
		daoSettings.Displays.List = "BillingAccountAdjustment.List"
		Return daoSettings
	End Function

	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "BillingAccountAdjustment.LIST.ByBill"
				DoListForBill(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	Private Sub DoListForBill(ByVal p_modelState As Utilities.ModelState)
		DoList(p_modelState, m_settings.Displays.List, Common.Schema.BillingAccountAdjustment.Fields.Note.ToString, DoList_OrderByClause)
		Dim returnDS As DataSet = p_modelState.HashTable("DataSet")
		' This stops when the list produced no dataset or no rows, so the formatting below only
		' runs when a first table exists.
		If Not Utilities.ADOMod.IsDatasetWithRows(returnDS) Then Exit Sub
		Dim schRecord As New Common.Schema.BillingAccountAdjustment
		With returnDS.Tables(0)
			Common.Display.Properties.ColumnDataFormat(.Columns(schRecord.Fn(Common.Schema.BillingAccountAdjustment.Fields.Adjustment_Amount, False))) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.Currency
		End With

	End Sub

End Class
