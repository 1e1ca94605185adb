' Defines the SetTypeBySwitchGUID view, which pairs set types with the GUIDs of the switches whose
' switch type they are configured for. Its query is a union of two selects that must have the same
' four columns in the same order. Both column lists therefore come from the same GetFields
' overload: once with a Switch schema, which gives a real SwitchGUID, and once without, which
' gives a typed null. The parameterless GetFields feeds the m_DbFields cache through ViewFields,
' while the overload builds into a local collection and leaves the cache untouched.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class SetTypeBySwitchGUID
		Implements IClsDatabaseView
		Implements Unique.Utilities.IClsDataDefinition
		''' <summary>
		''' Tags the view with the "SetManagement" action class.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
			properties.ActionClass.Add("SetManagement")
			Return properties
		End Function
#Region "Field Enumerations"
		Public Enum Fields
			GUID
			Set_Type_Name
			SwitchGUID
			Hidden
		End Enum
#End Region

		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				'only return rows for setTypes with a corresponding record in SetTypeBySwitchType. #63305 , #63745
				Dim sSql As New System.Text.StringBuilder(1024)

				' The first select takes its columns from the cached ViewFields: the SetType GUID,
				' name and Hidden columns, plus the Switch GUID.
				sSql.Append(Unique.Utilities.SqlStatements.CreateSelectClause(ViewFields, databaseType))

				'table fields to select from
				sSql.Append(Unique.Utilities.SqlStatements.FROM)

				Dim currentSetschema As New SetType
				Dim currentSetTypeBySwitchschema As New SetTypeBySwitchType
				Dim currentSchemaSwitch As New Switch
				Dim SetTypeVirtualButtonschema As New SetTypeVirtualButton

				sSql.Append(currentSetschema.TableName)
				sSql.Append(Utilities.SqlStatements.INNERJOIN)
				sSql.Append(currentSetTypeBySwitchschema.TableName)
				sSql.Append(Utilities.SqlStatements.ON)
				sSql.Append(currentSetschema.Fn(SetType.Fields.GUID, True))
				sSql.Append(Utilities.SqlStatements.EQUAL)

				sSql.Append(currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))
				' Joining Switch on switch type yields one row per switch of that type. A set type
				' configured for a type used by two switches appears twice, with different
				' SwitchGUID values.
				sSql.Append(Utilities.SqlStatements.INNERJOIN)
				sSql.Append(currentSchemaSwitch.TableName)

				sSql.Append(Utilities.SqlStatements.ON)
				sSql.Append(currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SwitchType, True))
				sSql.Append(Utilities.SqlStatements.EQUAL)
				sSql.Append(currentSchemaSwitch.Fn(Switch.Fields.Switch_Type, True))

				' This inner join also drops any SetTypeBySwitchType record that has no
				' SetTypeVirtualButton row, and it repeats a row for each matching button record.
				sSql.Append(Utilities.SqlStatements.INNERJOIN)
				sSql.Append(SetTypeVirtualButtonschema.TableName)

				sSql.Append(Utilities.SqlStatements.ON)
				sSql.Append(currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.GUID, True))

				sSql.Append(Utilities.SqlStatements.EQUAL)

				sSql.Append(SetTypeVirtualButtonschema.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, True))


				'be sure we union with Sets which do not have a SetTypeBySwitch Record.#63907
				sSql.Append(Utilities.SqlStatements.UNION)

				' Passing Nothing for the switch schema puts a null SwitchGUID in third position.
				' This keeps the column count and order equal to the first select, as UNION
				' requires.
				Dim schSelectQuery As String = Unique.Utilities.SqlStatements.CreateSelectClause(GetFields(currentSetschema, Nothing), databaseType)
				sSql.Append(schSelectQuery)

				sSql.Append(Utilities.SqlStatements.FROM)

				sSql.Append(currentSetschema.TableName)
				sSql.Append(Utilities.SqlStatements.INNERJOIN)
				sSql.Append(currentSetTypeBySwitchschema.TableName)
				sSql.Append(Utilities.SqlStatements.ON)
				sSql.Append(currentSetschema.Fn(SetType.Fields.GUID, True))

				sSql.Append(Utilities.SqlStatements.EQUAL)

				sSql.Append(currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))

				' The second branch takes only records whose SwitchType is 0. Those rows carry no
				' switch GUID because no Switch table is joined.
				sSql.Append(Utilities.SqlStatements.WHERE)
				sSql.Append(currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SwitchType, True))
				sSql.Append("= 0")

				Return sSql.ToString

			End Get
		End Property

		Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				' With includeViewName the name is prefixed by the literal view name; for example,
				' Fn(Fields.Hidden, True) returns "SetTypeBySwitchGUID.Hidden".
				If includeViewName Then Return "SetTypeBySwitchGUID." + whichField.ToString Else Return whichField.ToString
			End Get
		End Property

		Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Supplies both schemas, so the cached view column list includes a real Switch GUID
		''' column.
		''' </summary>
		Private Function GetFields() As Unique.Utilities.DBFieldCollection
			Dim currentSetschema As New SetType
			Dim currentSchemaSwitch As New Switch
			Return GetFields(currentSetschema, currentSchemaSwitch)
		End Function

		Private Function GetFields(ByVal schSet As SetType, Optional ByVal schSwitch As Switch = Nothing, _
			Optional ByVal baseSetTypeTableSuffix As String = Nothing) As Unique.Utilities.DBFieldCollection

			' This local variable shadows the class field of the same name, so building the
			' union's column list does not replace the cached ViewFields collection.
			Dim m_DbFields As New Utilities.DBFieldCollection
			m_DbFields.Add(New Utilities.DBField(schSet.TableName, schSet.Fn(SetType.Fields.GUID), Fn(Fields.GUID), GetType(Guid)))
			' The suffix is appended to the table name of the name column only. When it is
			' Nothing, VB string concatenation leaves the plain SetType table name.
			m_DbFields.Add(New Utilities.DBField(schSet.TableName + baseSetTypeTableSuffix, schSet.Fn(SetType.Fields.Set_Type_Name), Fn(Fields.Set_Type_Name), GetType(String)))

			If schSwitch IsNot Nothing Then
				m_DbFields.Add(New Utilities.DBField(schSwitch.TableName, schSwitch.Fn(Switch.Fields.GUID), Fn(Fields.SwitchGUID), GetType(Guid)))
			Else

				' With no Switch schema, the column is the literal expression null, with an empty
				' table name, Guid type and the SwitchGUID alias.
				m_DbFields.Add(New Utilities.DBField(String.Empty, "null", False, GetType(Guid), 0, Utilities.DbFieldDefault.None, Nothing, Fields.SwitchGUID.ToString))
			End If
			m_DbFields.Add(New Utilities.DBField(schSet.TableName, schSet.Fn(SetType.Fields.Hidden), Fn(Fields.Hidden), GetType(Boolean)))
			Return m_DbFields
		End Function

		Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return Me.ViewNameShared
			End Get
		End Property

		Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
			Dim schNameView As New View.SetTypeBySwitchGUID
			' The relationship is keyed on the GUID column and names Set_Type_Name as the related
			' column.
			Dim relationShip As Unique.Utilities.DBField.SchemaRelationship = New Unique.Utilities.DBField.SchemaRelationship(schNameView, SetTypeBySwitchGUID.Fields.GUID.ToString, New String() _
																		{SetTypeBySwitchGUID.Fields.Set_Type_Name.ToString})
			Return relationShip
		End Function

	End Class

End Class
End Namespace
