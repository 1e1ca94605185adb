Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View
Partial Public Class IntercomGroupsBySet
	Implements IClsDatabaseView
	Implements IClsDataDefinition

	''' <summary>
	''' There is no GUID member here; SetButtonGUID is the first column. A set button can repeat
	''' across rows, one row for each intercom group it belongs to.
	''' </summary>
	Public Enum Fields
		''' <summary>
		''' Generated based on SetButton.GUID
		''' </summary>
		''' <remarks></remarks>
		SetButtonGUID
		''' <summary>
		''' Generated based on SetMain.SwitchGUID
		''' </summary>
		''' <remarks></remarks>
		SwitchGUID
		''' <summary>
		''' Generated based on IntercomGroup.GUID
		''' </summary>
		''' <remarks></remarks>
		IntercomGroupGUID
		''' <summary>
		''' Generated based on IntercomGroup.Intercom_Group_Name
		''' </summary>
		''' <remarks></remarks>
		Intercom_Group_Name
		' Columns of the GetFields in Schema.CustomerCodeAndStandardDirectoryViews.vb (names as in Unique.DTO.View.IntercomGroupsBySet).
		GUID
		Button_Number
		Intercom_Name
		Intercom_Address
		Branch
		Src
		Page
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
	''' Generates and returns a string that is the SQL Query that generates this
	''' view in the database.
	''' </summary>
	''' <returns>a string that represents an SQL Query statement for the database engine</returns>
	''' <remarks></remarks>
	Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
		Get
			Dim sm As SetMain = New SetMain
			Dim sb As SetButton = New SetButton
			Dim ig As IntercomGroup = New IntercomGroup
			Dim igm As IntercomGroupMember = New IntercomGroupMember
			Dim thisField As DBField
			Dim leadingComma As Boolean
			Dim sqlQueryText As System.Text.StringBuilder = New System.Text.StringBuilder(1500)

			'STEP 1:  Build the select query
			sqlQueryText.Append("SELECT ")

			'Loop through the columns of the select query building the select statement
			For Each thisField In ViewFields
				If leadingComma Then sqlQueryText.Append(",")
				sqlQueryText.Append(thisField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
				leadingComma = True
			Next

			' All joins are inner, so sets and buttons with no intercom group membership never
			' appear. A button in two groups gives two rows.
			sqlQueryText.Append(FROM)
			sqlQueryText.Append(sm.tableName)
			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(sb.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(sm.Fn(SetMain.Fields.GUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(sb.Fn(SetButton.Fields.SetGUID, True))
			' The member table links a set button to a group, so a group is reached only through a
			' button of the set.
			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(igm.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(sb.Fn(SetButton.Fields.GUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(igm.Fn(IntercomGroupMember.Fields.SetButtonGUID, True))
			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(ig.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(igm.Fn(IntercomGroupMember.Fields.IntercomGroupGUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(ig.Fn(IntercomGroup.Fields.GUID, True))

			Return sqlQueryText.ToString
		End Get
	End Property

	''' <summary>
	''' Returns the name of the field.
	''' </summary>
	''' <remarks></remarks>
	Public ReadOnly Property Fn(ByVal whichField As Fields) As String
		Get
			' Returns the member's name as text, so renaming a member changes the name callers get
			' back.
			Return whichField.ToString
		End Get
	End Property

End Class
End Class
End Namespace
