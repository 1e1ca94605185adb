' Declares the column names of the MissingUnbilledCallRecordAccounts view, looks its fields up by
' those names and returns the shared view name.
Imports Unique.Utilities
Namespace Schema
Partial Public Class View

	Partial Public Class MissingUnbilledCallRecordAccounts
		Implements IClsDatabaseView, IClsDataDefinition

		Enum Fields
			GUID
			BACGUID
			AccountNumber
			DirectoryNumber
			SiteGUID
			SiteName
			ChargeType
			SetPrimaryDirectoryLineNumber
			DeleteDate
			Date_Called
			Item_Duration_57_8094
			IsBilled
			' Columns of the GetFields in MissingUnbilledCallRecordAccounts.vb (names as in Unique.DTO.View.MissingUnbilledCallRecordAccounts).
			Extension
			Site
			Total_Calls
			Total_Cost
			Year_Month
		End Enum

		Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
			Get
				' populate the list if it hasn't already been done
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields

				' The lookup key is the enum member's name, so each Fields name used here must
				' match a field name in the ViewFields collection.
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
	End Class
End Class
End Namespace
