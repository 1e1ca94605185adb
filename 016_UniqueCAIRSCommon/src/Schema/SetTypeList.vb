' Describes the SetTypeList view as a join of SetType with SetTypeBySwitchType. ViewFields caches
' the column list in m_DbFields on first use, and both CreateViewSelectQueryText and ViewFieldItem
' read through that cache. Fn supplies the alias names that serve as lookup keys.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class SetTypeList

#Region "Views"
		Implements IClsDatabaseView
		Implements Unique.Utilities.IClsDataDefinition

#Region "Field Enumerations"
		Enum Fields
			GUID
			Set_Type_Name
			SwitchType
			SetType
			SetBySwitchGUID
		End Enum
#End Region

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties _
 Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
			properties.ActionClass.Add("SetManagement")
			Return properties
		End Function

		''' <summary>
		''' Returns the enum member's name; for example, Fields.SetBySwitchGUID gives
		''' "SetBySwitchGUID".
		''' </summary>
		Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				' Fills the cache through ViewFields before indexing it by the member's name.
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields(whichField.ToString)
			End Get
		End Property
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim currentSetschema As New SetType
				Dim currentSetTypeBySwitchschema As New SetTypeBySwitchType

				Dim viewFld As Utilities.DBField
				Dim first As Boolean

				Dim sSql As New System.Text.StringBuilder(1500)

				sSql.Append("Select ")

				' A comma goes before every field after the first, because first stays False until
				' one field has been written.
				For Each viewFld In ViewFields
					If first Then sSql.Append(","c)
					sSql.Append(viewFld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					first = True
				Next

				'table fields to select from
				sSql.Append(Utilities.SqlStatements.FROM)
				' The inner join keeps only set types that have at least one SetTypeBySwitchType
				' record, and it returns one row per such record. The equality sign is written
				' literally here rather than through SqlStatements.EQUAL.
				sSql.Append(currentSetschema.TableName)

				sSql.Append(Utilities.SqlStatements.INNERJOIN)
				sSql.Append(currentSetTypeBySwitchschema.TableName)
				sSql.Append(Utilities.SqlStatements.ON)
				sSql.Append(currentSetschema.Fn(SetType.Fields.GUID, True))
				sSql.Append("=")
				sSql.Append(currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))

				Return sSql.ToString()
			End Get
		End Property
		Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

#End Region

	End Class

End Class
End Namespace
