' Returns the metadata for the CALTETIX phone import view: a new MetaSchemaProperties on each
' call, whose ActionClass list holds five action-class names added in a fixed order.
Namespace Schema
Partial Public Class View

	Partial Public Class CALTETIXPhoneImportView : Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "IClsDataDefinition implementation"

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties

			props.ActionClass.Add("BulkImportProject")
			props.ActionClass.Add("BulkImportFile")
			props.ActionClass.Add("StandardSetDevice")
			props.ActionClass.Add("CALTETIXDevice")
			props.ActionClass.Add("CALTETIXStation")

			Return props
		End Function

#End Region

	End Class

End Class
End Namespace
