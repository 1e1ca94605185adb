Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View
Partial Public Class PortsAll
	Implements IClsDatabaseView
	Implements IClsDataDefinition

	''' <summary>
	''' Member names are the column aliases of the view and the keys used by Fn and ViewFieldItem.
	''' </summary>
	Public Enum Fields
		''' <summary>
		''' Generated based on PortGroup.GUID
		''' </summary>
		''' <remarks></remarks>
		GUID
		''' <summary>
		''' Generated based on PortGroup.SwitchGUID
		''' </summary>
		''' <remarks></remarks>
		SwitchGUID
		''' <summary>
		''' Generated based on PortDetail.Port_Name
		''' </summary>
		''' <remarks></remarks>
		Port_Name
		''' <summary>
		''' Generated based on PortDetail.Card_Type
		''' </summary>
		''' <remarks></remarks>
		Card_Type
		DN
		PortGroup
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
		Dim pg As PortGroup = New PortGroup
		Dim pd As PortDetail = New PortDetail
		m_DbFields = New DBFieldCollection
		With m_DbFields
			' GUID and SwitchGUID are taken from the port group, not the port. Every port in one
			' group carries the same GUID, so GUID does not pick out a single row.
			.Add(New DBField(pg.tableName, pg.Fn(PortGroup.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
			.Add(New DBField(pg.tableName, pg.Fn(PortGroup.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
			.Add(New DBField(pd.tableName, pd.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
			' Card_Type is declared as Byte.
			.Add(New DBField(pd.tableName, pd.Fn(PortDetail.Fields.Card_Type), Fields.Card_Type.ToString, GetType(Byte)))
			' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
			.Add(New DBField(String.Empty, "NULL", Fields.DN.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.PortGroup.ToString, GetType(Byte)))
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
			Dim pg As PortGroup = New PortGroup
			Dim pd As PortDetail = New PortDetail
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

			' This is an inner join. A port detail whose PortGroupGUID matches no port group is
			' left out, and a port group with no ports gives no row.
			sqlQueryText.Append(FROM)
			sqlQueryText.Append(pd.tableName)
			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(pg.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(pd.Fn(PortDetail.Fields.PortGroupGUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(pg.Fn(PortGroup.Fields.GUID, True))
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
