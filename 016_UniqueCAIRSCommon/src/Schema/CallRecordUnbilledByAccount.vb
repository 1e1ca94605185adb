' Supplies schema metadata for the CallRecordUnbilledByAccount view, tagging it with the
' ActiveCalls action class through GetMetaProperties.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class View

	Partial Public Class CallRecordUnbilledByAccount
		Implements IClsDatabaseView, IClsDataDefinition

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New MetaSchemaProperties
			metaProps.ActionClass.Add("ActiveCalls")
			Return metaProps
		End Function

	End Class
End Class
End Namespace
