Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View
Partial Public Class SwitchSyncHuntGroupList
	Implements IClsDatabaseView
	Implements IClsDataDefinition

	''' <summary>
	''' Member names are the view's column aliases and the keys used by Fn and ViewFieldItem.
	''' </summary>
	Public Enum Fields
		''' <summary>
		'''  Generated based on SwitchHuntGroupMember.GUID
		''' </summary>
		''' <remarks></remarks>
		GUID
		''' <summary>
		'''  Generated based on NumberPlanListing.SwitchGUID
		''' </summary>
		''' <remarks></remarks>
		SwitchGUID
		''' <summary>
		'''  Generated based on SwitchHuntGroupMember.DirectoryHuntGroupGUID
		''' </summary>
		''' <remarks></remarks>
		DirectoryHuntGroupGUID
		''' <summary>
		'''  Generated based on SwitchHuntGroup.Hunt_Group_Name
		''' </summary>
		''' <remarks></remarks>
		Hunt_Group_Name
		''' <summary>
		'''  Generated based on SwitchHuntGroupMember.Position
		''' </summary>
		''' <remarks></remarks>
		Position
		''' <summary>
		'''  Generated based on NumberPlanListing.Directory_Number
		''' </summary>
		''' <remarks></remarks>
		Directory_Number
		''' <summary>
		'''  Generated based on PortDetail.Port_Name
		''' </summary>
		''' <remarks></remarks>
		Port_Name
		HGID
		HuntGroupMemberList
		HuntGroupParent
		LCMD
		LNO
		PilotDirHuntGroupGUID
		SyncCoverageGroupGUID
		SyncCoverageGroupName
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
		Dim nasd As NumberPlanListing = New NumberPlanListing
		Dim shg As SwitchHuntGroup = New SwitchHuntGroup
		Dim shgm As SwitchHuntGroupMember = New SwitchHuntGroupMember
		Dim npm As NumberPlanMain = New NumberPlanMain
		Dim pd As PortDetail = New PortDetail

		m_DbFields = New DBFieldCollection
		With m_DbFields
			.Add(New DBField(shgm.tableName, shgm.Fn(SwitchHuntGroupMember.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
			' SwitchGUID and Directory_Number come from the number plan listing reached through
			' the directory line, not from the hunt group.
			.Add(New DBField(nasd.tableName, nasd.Fn(NumberPlanListing.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
			.Add(New DBField(shgm.tableName, shgm.Fn(SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID), Fields.DirectoryHuntGroupGUID.ToString, GetType(Guid)))
			.Add(New DBField(shg.tableName, shg.Fn(SwitchHuntGroup.Fields.Hunt_Group_Name), Fields.Hunt_Group_Name.ToString, GetType(String)))
			' Position is read from the member row, so it is per membership rather than per line.
			.Add(New DBField(shgm.tableName, shgm.Fn(SwitchHuntGroupMember.Fields.Position), Fields.Position.ToString, GetType(Int32)))
			.Add(New DBField(nasd.tableName, nasd.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(String)))
			.Add(New DBField(pd.tableName, pd.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
			' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
			.Add(New DBField(String.Empty, "NULL", Fields.HGID.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.HuntGroupMemberList.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.HuntGroupParent.ToString, GetType(Guid)))
			.Add(New DBField(String.Empty, "NULL", Fields.LCMD.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.LNO.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.PilotDirHuntGroupGUID.ToString, GetType(Guid)))
			.Add(New DBField(String.Empty, "NULL", Fields.SyncCoverageGroupGUID.ToString, GetType(Guid)))
			.Add(New DBField(String.Empty, "NULL", Fields.SyncCoverageGroupName.ToString, GetType(String)))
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
			' The joins start at the directory line and go to number plan listing, set button,
			' set, hunt group member and hunt group, then port.
			Dim nasd As NumberPlanListing = New NumberPlanListing
			Dim dl As DirectoryLine = New DirectoryLine
			Dim shg As SwitchHuntGroup = New SwitchHuntGroup
			Dim shgm As SwitchHuntGroupMember = New SwitchHuntGroupMember
			Dim sb As SetButton = New SetButton
			Dim sm As SetMain = New SetMain
			Dim pd As PortDetail = New PortDetail
			Dim npm As NumberPlanMain = New NumberPlanMain
			Dim thisField As DBField
			Dim leadingComma As Boolean
			' 1500 is only the starting capacity; the builder grows if the query runs longer.
			Dim sqlQueryText As System.Text.StringBuilder = New System.Text.StringBuilder(1500)

			sqlQueryText.Append("SELECT ")

			' Columns appear in the order GetFields added them. leadingComma puts a comma before
			' every column except the first.
			For Each thisField In ViewFields
				If leadingComma Then sqlQueryText.Append(",")
				sqlQueryText.Append(thisField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
				leadingComma = True
			Next

			sqlQueryText.Append(FROM)
			sqlQueryText.Append(dl.tableName)
			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(nasd.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(nasd.Fn(NumberPlanListing.Fields.GUID, True))

			' Because these are inner joins, a directory line with no number plan listing, set
			' button or set never appears in this view.
			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(sb.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(dl.Fn(DirectoryLine.Fields.SetButtonGUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(sb.Fn(SetButton.Fields.GUID, True))

			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(sm.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(sb.Fn(SetButton.Fields.SetGUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(sm.Fn(SetMain.Fields.GUID, True))

			' Members are matched on the directory line's GUID, so each hunt group membership of a
			' line gives one row. For example, a line in two groups gives two rows.
			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(shgm.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(dl.Fn(DirectoryLine.Fields.GUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(shgm.Fn(SwitchHuntGroupMember.Fields.Member, True))

			sqlQueryText.Append(INNERJOIN)
			sqlQueryText.Append(shg.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(shgm.Fn(SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(shg.Fn(SwitchHuntGroup.Fields.GUID, True))

			' The outer join keeps members whose set has no port, and Port_Name is null for them.
			' An inner join here would drop those members.
			sqlQueryText.Append(" LEFT OUTER JOIN ")
			sqlQueryText.Append(pd.tableName)
			sqlQueryText.Append([ON])
			sqlQueryText.Append(sm.Fn(SetMain.Fields.PortGUID, True))
			sqlQueryText.Append("=")
			sqlQueryText.Append(pd.Fn(PortDetail.Fields.GUID, True))

			Return sqlQueryText.ToString
		End Get
	End Property

	''' <summary>
	''' Returns the name of the field.
	''' </summary>
	''' <remarks></remarks>
	Public ReadOnly Property Fn(ByVal whichField As Fields) As String
		Get
			' Returns the same text GetFields uses as the column alias.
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
			' Built once per instance and reused after that. GetFields also stores its result into
			' m_DbFields.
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
