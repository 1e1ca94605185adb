Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View
Partial Public Class SetTypesInSetTemplate
	Implements IClsDatabaseView
	Implements IClsDataDefinition

	''' <summary>
	''' Member names are the column aliases of the view and the keys used by Fn and ViewFieldItem.
	''' </summary>
	Public Enum Fields
		''' <summary>
		''' Generated based on SetTemplate.GUID
		''' </summary>
		''' <remarks></remarks>
		GUID
		''' <summary>
		''' Generated based on SetTemplate.SwitchGUID
		''' </summary>
		''' <remarks></remarks>
		SwitchGUID
		''' <summary>
		''' Generated based on SetTemplate.Template_Name
		''' </summary>
		''' <remarks></remarks>
		Template_Name
		''' <summary>
		''' Generated based on SetTemplate.Set_Name_In_Switch
		''' </summary>
		''' <remarks></remarks>
		Set_Name_In_Switch
		''' <summary>
		''' Generated based on SetTemplate.SetTypeGUID
		''' </summary>
		''' <remarks></remarks>
		SetTypeGUID
		''' <summary>
		''' Generated based on SetType.Set_Type_Name
		''' </summary>
		''' <remarks></remarks>
		Set_Type_Name
		''' <summary>
		''' Generated based on SetType.Set_Category
		''' </summary>
		''' <remarks></remarks>
		Set_Category
		SiteLabel
	End Enum

	Public Sub New()
	End Sub

	''' <summary>
	''' Returns the meta properties of the view
	''' </summary>
	''' <returns>The meta properties</returns>
	''' <remarks></remarks>
	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim metaProperties As MetaSchemaProperties = New MetaSchemaProperties
		metaProperties.ActionClass.Add("Switch")
		Return metaProperties
	End Function

	''' <summary>
	''' Generates a list of fields and their properties for the view
	''' </summary>
	''' <returns>Collection of fields</returns>
	''' <remarks></remarks>
	Private Function GetFields() As DBFieldCollection
		Dim st As SetTemplate = New SetTemplate
		Dim stype As SetType = New SetType
		m_DbFields = New DBFieldCollection
		With m_DbFields
			' Every column except Set_Type_Name and Set_Category is read from the template table.
			.Add(New DBField(st.tableName, st.Fn(SetTemplate.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
			.Add(New DBField(st.tableName, st.Fn(SetTemplate.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
			.Add(New DBField(st.tableName, st.Fn(SetTemplate.Fields.Template_Name), Fields.Template_Name.ToString, GetType(String)))
			.Add(New DBField(st.tableName, st.Fn(SetTemplate.Fields.Set_Name_In_Switch), Fields.Set_Name_In_Switch.ToString, GetType(String)))
			' SetTypeGUID is read from the template. The join condition makes it equal to the set
			' type's GUID on every row, so reading it from either side gives the same value.
			.Add(New DBField(st.tableName, st.Fn(SetTemplate.Fields.SetTypeGUID), Fields.SetTypeGUID.ToString, GetType(Guid)))
			.Add(New DBField(stype.tableName, stype.Fn(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString, GetType(String)))
			.Add(New DBField(stype.tableName, stype.Fn(SetType.Fields.Set_Category), Fields.Set_Category.ToString, GetType(Byte)))
			' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
			.Add(New DBField(String.Empty, "NULL", Fields.SiteLabel.ToString, GetType(String)))
		End With

		Return m_DbFields
	End Function

	''' <summary>
	''' Generates and returns a string that is the SQL Query that generates this
	''' view in the database.
	''' </summary>
	''' <returns>a string that represents an SQL Query statement for the database engine</returns>
	''' <remarks></remarks>
	Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
		Get
			Dim st As SetTemplate = New SetTemplate
			Dim stype As SetType = New SetType
			Dim thisField As DBField
			Dim leadingComma As Boolean
			Dim sqlQueryText As System.Text.StringBuilder = New System.Text.StringBuilder(1500)

			sqlQueryText.Append("SELECT ")

			' Columns appear in the order GetFields added them, separated by commas with none
			' before the first.
			For Each thisField In ViewFields
				If leadingComma Then sqlQueryText.Append(",")
				sqlQueryText.Append(thisField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
				leadingComma = True
			Next

			' An inner join from set type to template gives one row per template with a matching
			' set type. Templates whose SetTypeGUID matches no set type are absent, and so are set
			' types that no template uses.
			sqlQueryText.Append(FROM)
			sqlQueryText.Append(stype.tableName)
			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(st.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(stype.Fn(SetType.Fields.GUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(st.Fn(SetTemplate.Fields.SetTypeGUID, True))
			Return sqlQueryText.ToString
		End Get
	End Property

	''' <summary>
	''' Returns the name of the field.
	''' </summary>
	''' <remarks></remarks>
	Public ReadOnly Property Fn(ByVal whichField As Fields) As String
		Get
			Return whichField.ToString
		End Get
	End Property

	''' <summary>
	''' The collection containing the list of fields within the derived view
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
		Get
			' Built on first use and reused for the life of this instance.
			If m_DbFields Is Nothing Then m_DbFields = GetFields()
			Return m_DbFields
		End Get
	End Property

	''' <summary>
	''' Returns a field of a specific name from within the fields collection
	''' </summary>
	''' <param name="whichField">name of field</param>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
		Get
			' Looks the field up by the enum member name, the same text used as its alias.
			If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
			Return m_DbFields.Item(whichField.ToString)
		End Get
	End Property

	''' <summary>
	''' Returns the name of this view
	''' </summary>
	''' <value></value>
	''' <returns>The name of this class in the data store.</returns>
	''' <remarks></remarks>
	Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
		Get
			Return ViewNameShared
		End Get
	End Property

End Class
End Class
End Namespace
