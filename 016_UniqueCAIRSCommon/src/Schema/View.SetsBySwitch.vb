' Describes the SetsBySwitch view, which lists set types alongside the switch types they are
' configured for. GetFields builds three columns: the SetType GUID and name, plus the
' SetTypeBySwitchType switch type. ViewFields caches them in m_DbFields on first access. The query
' text, the field lookup and GUIDRelationship all rely on that list and on the Fields names used
' as aliases.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class SetsBySwitch

#Region "Views"
		Implements IClsDatabaseView
		Implements Unique.Utilities.IClsDataDefinition

#Region "Field Enumerations"
		Enum Fields
			GUID
			Set_Type_Name
			SwitchType
		End Enum
#End Region

		''' <summary>
		''' Marks the view with the "SetManagement" action class.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties _
 Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
			properties.ActionClass.Add("SetManagement")
			Return properties
		End Function

		Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				' The lookup key is the alias, so Fields.SwitchType finds the column sourced from
				' SetTypeBySwitchType.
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

				' Fields are written in collection order and separated by commas, with no comma
				' before the first.
				For Each viewFld In ViewFields
					If first Then sSql.Append(","c)
					sSql.Append(viewFld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					first = True
				Next

				'table fields to select from
				sSql.Append(Utilities.SqlStatements.FROM)
				sSql.Append(currentSetschema.TableName)

				' Because of the inner join, a set type with records for two switch types yields
				' two rows that share one GUID and name but differ in SwitchType. A set type with
				' no such records does not appear at all.
				sSql.Append(Utilities.SqlStatements.INNERJOIN)
				sSql.Append(currentSetTypeBySwitchschema.TableName)
				sSql.Append(Utilities.SqlStatements.ON)
				sSql.Append(currentSetschema.Fn(SetType.Fields.GUID, True))
				sSql.Append("=")
				sSql.Append(currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))

				Return sSql.ToString()
			End Get
		End Property
		Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Private Function GetFields() As Unique.Utilities.DBFieldCollection

			Dim currentSetschema As New SetType
			Dim currentSetTypeBySwitchschema As New SetTypeBySwitchType
			' Assigns the class field directly as well as returning it, so the cache is set even
			' when GetFields is called without going through ViewFields.
			m_DbFields = New Utilities.DBFieldCollection
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString, GetType(String)))
			m_DbFields.Add(New Utilities.DBField(currentSetTypeBySwitchschema.TableName, currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SwitchType), Fields.SwitchType.ToString, GetType(Byte)))
			Return m_DbFields
		End Function
		Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return Me.ViewNameShared
			End Get
		End Property

		Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
			Dim schNameView As New View.SetsBySwitch
			' The relationship is keyed on the GUID column, which the join above may repeat across
			' rows with different switch types, and it names Set_Type_Name as the related column.
			Return New Unique.Utilities.DBField.SchemaRelationship(schNameView, SetsBySwitch.Fields.GUID.ToString, New String() _
																		{SetsBySwitch.Fields.Set_Type_Name.ToString})
		End Function

#End Region

	End Class

End Class
End Namespace
