' Describes the SetNamesBySwitch view, which lists one row per SetTypeBySwitchType record together
' with the name of its set type. GetFields builds the two-column list, and ViewFields caches it
' lazily in m_DbFields. CreateViewSelectQueryText and ViewFieldItem both read through that cache,
' and GUIDRelationship lets other schemas point at this view by its GUID.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class SetNamesBySwitch
		Implements IClsDatabaseView
		Implements Unique.Utilities.IClsDataDefinition
		''' <summary>
		''' Tags the view with the "SetManagement" action class in its meta properties.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties _
 Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties
			properties.ActionClass.Add("SetManagement")
			Return properties
		End Function

#Region "Field Enumerations"
		Public Enum Fields
			GUID
			Set_Type_Name
		End Enum
#End Region

		''' <summary>
		''' Returns the enum member's name, which is also the alias each field is registered under;
		''' for example, Fields.Set_Type_Name gives "Set_Type_Name".
		''' </summary>
		Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString
			End Get
		End Property


		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				' ViewFields fills the cache on first use, so this lookup works even before any
				' query has been built. The key is the alias, so only GUID and Set_Type_Name
				' resolve.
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

				' first starts as False, so a comma is written before every field except the
				' first. With two fields this produces "Select <GUID expr>,<name expr>".
				For Each viewFld In ViewFields
					If first Then sSql.Append(","c)
					sSql.Append(viewFld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					first = True
				Next

				'table fields to select from
				sSql.Append(Utilities.SqlStatements.FROM)
				' The inner join keeps only switch-type records whose SetTypeGUID matches an
				' existing SetType row.
				sSql.Append(currentSetTypeBySwitchschema.TableName)

				sSql.Append(Utilities.SqlStatements.INNERJOIN)
				sSql.Append(currentSetschema.TableName)

				sSql.Append(Utilities.SqlStatements.ON)

				sSql.Append(currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))

				sSql.Append(Utilities.SqlStatements.EQUAL)

				sSql.Append(currentSetschema.Fn(SetType.Fields.GUID, True))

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
			m_DbFields = New Utilities.DBFieldCollection
			' GUID is taken from SetTypeBySwitchType, not from SetType. A set type with three
			' switch-type records therefore appears three times, under three different GUIDs that
			' all carry the same name.
			m_DbFields.Add(New Utilities.DBField(currentSetTypeBySwitchschema.TableName, currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString, GetType(String)))
			Return m_DbFields
		End Function

		Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return Me.ViewNameShared
			End Get
		End Property

		Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
			Dim schNameView As New View.SetNamesBySwitch
			' The relationship is keyed on this view's GUID column and names Set_Type_Name as the
			' related column.
			Return New Unique.Utilities.DBField.SchemaRelationship(schNameView, SetNamesBySwitch.Fields.GUID.ToString, New String() _
																		{SetNamesBySwitch.Fields.Set_Type_Name.ToString})
		End Function

	End Class

End Class
End Namespace
