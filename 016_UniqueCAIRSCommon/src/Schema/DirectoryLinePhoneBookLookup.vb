' Supplies the meta properties for the DirectoryLinePhoneBookLookup view: each call returns a new
' MetaSchemaProperties whose ActionClass list holds the single entry "Organization".
Imports Unique.Meta

Namespace Schema
Partial Public Class View
#Region " Views "

    Partial Public Class DirectoryLinePhoneBookLookup
		Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseView

		#Region " Meta Properties "

		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim prop As New DBSchema.MetaSchemaProperties
			prop.ActionClass.Add("Organization")
			Return prop
		End Function

		#End Region

	End Class


#End Region

End Class
End Namespace
