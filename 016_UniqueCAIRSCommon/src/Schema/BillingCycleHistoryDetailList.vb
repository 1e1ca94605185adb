' Declares this view's metadata. GetMetaProperties returns the two billing action class names, and
' m_DbFields is declared to hold the view's column collection.
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
	Partial Public Class View
		Partial Public Class BillingCycleHistoryDetailList
			Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region "Private Variables"
			Private m_DbFields As Unique.Utilities.DBFieldCollection

#End Region
#Region "Public Methods"

			''' <summary>
			''' Lists the same two action classes as the other billing views.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				' A new object is created on every call, so callers can add to it without
				' affecting later results.
				Dim m_Meta As New Meta.DBSchema.MetaSchemaProperties
				m_Meta.ActionClass.Add("BillingAccount")
				m_Meta.ActionClass.Add("BilledAssignmentAccount")

				Return m_Meta
			End Function

#End Region
#Region "Properties"

#End Region
		End Class
	End Class
End Namespace
