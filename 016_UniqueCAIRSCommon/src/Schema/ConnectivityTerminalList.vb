' Defines the ConnectivityTerminalList view, with one row per CrossTerminal record joined to its
' Terminal and that terminal's Building. Through these joins each row also carries building and
' site GUIDs and the terminal's name. GetFields builds the column list, ViewFields caches it in
' m_DbFields, and CreateViewSelectQueryText passes that list to CreateSelectClause before adding
' the joins. Fn and ViewFieldItem work by the enum names, which are the aliases the columns were
' given.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

	Partial Public Class ConnectivityTerminalList
		Implements IClsDatabaseView, IClsDataDefinition


#Region " Enumerations "

		Public Enum Fields

			GUID

			CrossConnectGUID

			Position

			SiteGUID

			BuildingGUID

			TerminalGUID

			''' <summary>
			''' Aliases Terminal.Terminal_Name, so the view column is called Terminal rather than by
			''' its source column's name.
			''' </summary>
			Terminal
			' Columns of CrossTerminal the client's FacilitiesConnectivityControl names.
			DisplayPath
			DisplayPhysical
			UserComment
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
				Dim cterm As New CrossTerminal
				Dim term As New Terminal
				Dim bldg As New Building
				Dim sb As New System.Text.StringBuilder(1500)

				sb.Append(View.CreateSelectClause(ViewFields, databaseType))
				sb.Append(FROM)
				' Both joins are inner, so a CrossTerminal row whose terminal, or whose terminal's
				' building, has no match is left out of the view. SiteGUID is read from Building,
				' so Site itself needs no join.
				sb.Append(SQLInnerJoin(cterm.TableName, cterm.Fn(CrossTerminal.Fields.TerminalGUID), term.TableName, term.Fn(Terminal.Fields.GUID), True))
				sb.Append(SQLInnerJoin(term.TableName, term.Fn(Terminal.Fields.BuildingGUID), bldg.TableName, bldg.Fn(Building.Fields.GUID)))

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
				If IsNothing(m_DbFields) Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			Dim objCrossTerminal As New CrossTerminal
			Dim objTerminal As New Terminal
			Dim objBuilding As New Building
			m_DbFields = New DBFieldCollection

			' GUID, CrossConnectGUID and Position come straight from the CrossTerminal row that
			' each view row stands for.
			m_DbFields.Add(New DBField(objCrossTerminal.TableName, objCrossTerminal.Fn(CrossTerminal.Fields.GUID), _
					Fields.GUID.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(objCrossTerminal.TableName, objCrossTerminal.Fn(CrossTerminal.Fields.CrossConnectGUID), _
					Fields.CrossConnectGUID.ToString, GetType(Guid)))
			m_DbFields.Add(New DBField(objCrossTerminal.TableName, objCrossTerminal.Fn(CrossTerminal.Fields.Position), _
					Fields.Position.ToString, GetType(Int16)))
			' The three GUID columns from here on carry relationships to Site, Building and
			' Terminal. BuildingGUID and TerminalGUID also pass True after two skipped optional
			' arguments, which SiteGUID does not.
			m_DbFields.Add(New DBField(objBuilding.TableName, objBuilding.Fn(Building.Fields.SiteGUID), _
					Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship))
			' BuildingGUID is taken from Terminal rather than Building, so it names the building
			' reached through the joined terminal.
			m_DbFields.Add(New DBField(objTerminal.TableName, objTerminal.Fn(Terminal.Fields.BuildingGUID), _
					Fields.BuildingGUID.ToString, GetType(Guid), Building.GUIDRelationship(False), , , True))
			m_DbFields.Add(New DBField(objCrossTerminal.TableName, objCrossTerminal.Fn(CrossTerminal.Fields.TerminalGUID), _
					Fields.TerminalGUID.ToString, GetType(Guid), Terminal.GUIDRelationship(), , , True))
			' The terminal's name (018 Connectivity lets the column be empty in its data sets).
			m_DbFields.Add(New DBField(objTerminal.TableName, objTerminal.Fn(Terminal.Fields.Terminal_Name), Fields.Terminal.ToString, GetType(String)))
			' Named by the client's FacilitiesConnectivityControl: the terminal entry's display columns (CrossTerminal's).
			m_DbFields.Add(New DBField(objCrossTerminal.TableName, objCrossTerminal.Fn(CrossTerminal.Fields.DisplayPath), Fields.DisplayPath.ToString, GetType(String)))
			m_DbFields.Add(New DBField(objCrossTerminal.TableName, objCrossTerminal.Fn(CrossTerminal.Fields.DisplayPhysical), Fields.DisplayPhysical.ToString, GetType(String)))
			m_DbFields.Add(New DBField(objCrossTerminal.TableName, objCrossTerminal.Fn(CrossTerminal.Fields.UserComment), Fields.UserComment.ToString, GetType(String)))

			Return m_DbFields

		End Function


		Public Readonly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				' Fills the cache through ViewFields if needed, then looks the column up by the
				' enum's name.
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

	End Class
End Class
End Namespace
