' Describes a connectivity pick-list view of buildings. Each row joins a ConnectionMultiple record
' to its terminal, that terminal's building and the building's site. GetFields defines the column
' list once and ViewFields caches it in m_DbFields. CreateViewSelectQueryText turns that list into
' the SELECT and its joins, so a column added in GetFields must come from one of the four joined
' tables. The enum names double as column aliases, which is how Fn and ViewFieldItem find columns.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

	Partial Public Class ConnectivityBuildingPickList
		Implements IClsDatabaseView, IClsDataDefinition


#Region " Enumerations "

		''' <summary>
		''' Each name is the alias a column gets in GetFields; the SELECT's column order follows the
		''' Add calls there, not this list.
		''' </summary>
		Public Enum Fields

			GUID

			SiteGUID

			Building_Name

			TerminalGUID

			ConnectionPathGUID

			Site

			Room

			Floor

			Terminal_Name

		End Enum

#End Region

		''' <summary>
		''' Meta Schema Properties
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim msp As New Meta.DBSchema.MetaSchemaProperties
			msp.ActionClass.Add("Connectivity")
			Return msp
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim bldg As New Building
				Dim term As New Terminal
				Dim mult As New ConnectionMultiple
				Dim oSite As New Site
				Dim oField As DBField
				' Starts False, so no comma goes before the first column; after the first pass it
				' is True and every later column gets a comma in front.
				Dim bFirstField As Boolean
				Dim sb As New System.Text.StringBuilder(1500)

				sb.Append("SELECT ")

				For Each oField In ViewFields
					If bFirstField Then sb.Append(",")
					sb.Append(oField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					bFirstField = True
				Next

				sb.Append(FROM)
				' All three joins are inner, so a row whose terminal, building or site has no
				' match drops out. A building appears once per ConnectionMultiple row that reaches
				' it. True is passed only on this first join.
				sb.Append(SQLInnerJoin(mult.TableName, mult.Fn(ConnectionMultiple.Fields.TerminalGUID), term.TableName, term.Fn(Terminal.Fields.GUID), True))
				sb.Append(SQLInnerJoin(term.TableName, term.Fn(Terminal.Fields.BuildingGUID), bldg.TableName, bldg.Fn(Building.Fields.GUID)))
				sb.Append(SQLInnerJoin(bldg.TableName, bldg.Fn(Building.Fields.SiteGUID), oSite.TableName, oSite.Fn(Site.Fields.GUID)))

				Return sb.ToString

			End Get
		End Property

		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString
			End Get
		End Property

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' Built on first access and reused afterwards; GetFields also assigns m_DbFields
				' itself.
				If IsNothing(m_DbFields) Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			Dim objBuilding As New Building
			Dim objMultiple As New ConnectionMultiple
			Dim objTerminal As New Terminal
			Dim objSite As New Site
			m_DbFields = New DBFieldCollection

			' The view's GUID column is Building.GUID; TerminalGUID and ConnectionPathGUID below
			' are read from ConnectionMultiple.
			m_DbFields.Add(New DBField(objBuilding.TableName, objBuilding.Fn(Building.Fields.GUID), _
					Fields.GUID.ToString, GetType(Guid)))

			m_DbFields.Add(New DBField(objBuilding.TableName, objBuilding.Fn(Building.Fields.SiteGUID), _
					Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship))

			m_DbFields.Add(New DBField(objBuilding.TableName, objBuilding.Fn(Building.Fields.Building_Name), _
					Fields.Building_Name.ToString, GetType(String)))

			m_DbFields.Add(New DBField(objMultiple.TableName, objMultiple.Fn(ConnectionMultiple.Fields.TerminalGUID), _
					View.ConnectivityBuildingPickList.Fields.TerminalGUID.ToString, GetType(Guid)))

			m_DbFields.Add(New DBField(objTerminal.TableName, objTerminal.Fn(Terminal.Fields.Terminal_Name), _
					Fields.Terminal_Name.ToString, GetType(String)))

			m_DbFields.Add(New DBField(objMultiple.TableName, objMultiple.Fn(ConnectionMultiple.Fields.ConnectionPathGUID), _
					Fields.ConnectionPathGUID.ToString, GetType(Guid)))

			m_DbFields.Add(New DBField(objSite.TableName, objSite.Fn(Site.Fields.Site), _
					Fields.Site.ToString, GetType(String)))

			m_DbFields.Add(New DBField(objTerminal.TableName, objTerminal.Fn(Terminal.Fields.Room), _
					Fields.Room.ToString, GetType(String)))

			m_DbFields.Add(New DBField(objTerminal.TableName, objTerminal.Fn(Terminal.Fields.Floor), _
					Fields.Floor.ToString, GetType(String)))

			Return m_DbFields

		End Function


		Public Readonly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				' Fills the cache through ViewFields when needed, then looks the column up by the
				' enum's name, which matches the alias given in GetFields.
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		''' <summary>
		''' Builds the relationship that points at this view. GUID is the key column, and
		''' Building_Name, TerminalGUID and Site, in that order, are the columns given with it. Each
		''' call creates a new instance of the view.
		''' </summary>
		Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim oTerminal As New ConnectivityBuildingPickList
			Return New DBField.SchemaRelationship(oTerminal, _
					ConnectivityBuildingPickList.Fields.GUID.ToString, _
					New String() {ConnectivityBuildingPickList.Fields.Building_Name.ToString, _
							ConnectivityBuildingPickList.Fields.TerminalGUID.ToString, _
					ConnectivityBuildingPickList.Fields.Site.ToString})
		End Function

	End Class
End Class
End Namespace
