' Supplies the metadata for the AssignmentList view: a new MetaSchemaProperties tagged with the
' single action class "SetManagement".
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

	''' <summary>
	''' View AssignmentList
	''' </summary>
	Partial Public Class AssignmentList
		Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

		Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties
			props.ActionClass.Add("SetManagement")
			Return props
		End Function
	End Class
End Class
End Namespace
