' Declares the Cisco set view as a data definition, a database view and a view with dependents.
' Its constructor takes no arguments, and GetMetaProperties returns new metadata carrying the
' Subscribers action class name.
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.CAIRS.APIBase.DBSchema
Imports Unique.CAIRS.Common.DTO


Namespace Schema

	Partial Public Class View

		Partial Public Class SP_SetCisco
			Implements Unique.Utilities.IClsDataDefinition
			Implements IClsDatabaseView
			Implements IClsDependentViews

			Public Sub New()
			End Sub

			Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim m As New DBSchema.MetaSchemaProperties
				m.ActionClass.Add(Actions.Subscribers.ClassName)
				Return m
			End Function

		End Class

	End Class


End Namespace
