' Defines schema metadata for four views over terminal, frame and connection data. Each class
' lists its output columns as DBField entries that map a source table or view column to an alias
' named after its Fields enum member. The collection is built once and cached in m_DbFields.
' TerminalConnectionList, TerminalFrameList and TerminalFrameUsage walk that cache to write their
' SELECT column list, then append their joins. Lookups by enum go through ViewFieldItem, which
' depends on each alias string equalling the member's name.
Option Strict On
Option Explicit On
Imports System.Text
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
Partial Public Class View


	Partial Public Class TerminalAppearanceUsage
		Implements IClsDatabaseView
		Implements IClsDataDefinition

		''' <summary>
		''' Cache of this view's columns; it stays null until GetFields or ViewFieldItem first fills
		''' it, after which the same collection is reused.
		''' </summary>
		Private m_DbFields As DBFieldCollection

		''' <summary>
		''' Builds the column list from three sources: most columns come from the
		''' TerminalAppearanceList view, Frame_Name from the TerminalFrame table and
		''' CrossConnectGUID from the CrossPath table. Each DBField pairs a source and column with
		''' an alias equal to the matching Fields member name, plus the .NET type it records for
		''' that column. The result is also stored in m_DbFields.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim t As New TerminalAppearanceList()
			Dim cp As New CrossPath()
			Dim tfr As New TerminalFrame()

			' Replaces any earlier collection, so calling this again discards the previous column
			' objects.
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.GUID), Fields.GUID.ToString(), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.ConnectionGUID), Fields.ConnectionGUID.ToString(), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.ConnectionPathGUID), Fields.ConnectionPathGUID.ToString(), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.BuildingGUID), Fields.BuildingGUID.ToString(), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Building_Name), Fields.Building_Name.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			' TerminalGUID and FrameGuid are the only columns here that carry a schema
			' relationship, linking them to the Terminal and TerminalFrame definitions.
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.TerminalGUID), Fields.TerminalGUID.ToString(), GetType(Guid), Terminal.GUIDRelationship(), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Connection_Name), Fields.Connection_Name.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Path_Number), Fields.Path_Number.ToString(), GetType(Integer), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Binding_Post), Fields.Binding_Post.ToString(), GetType(Integer), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.FrameGUID), Fields.FrameGuid.ToString(), GetType(Guid), TerminalFrame.GUIDRelationship(Nothing), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			' Frame_Name and, further down, CrossConnectGUID are qualified by a table name instead
			' of t.ViewName, and they pass False to Fn, unlike the TerminalAppearanceList columns.
			m_DbFields.Add(New DBField(tfr.TableName, tfr.Fn(TerminalFrame.Fields.Frame_Name, False), Fields.Frame_Name.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			' Row, block and pin numbers are recorded as Int16, while Path_Number and Binding_Post
			' are recorded as Integer.
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Row_Number), Fields.Row_Number.ToString(), GetType(Int16), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Block_Number), Fields.Block_Number.ToString(), GetType(Int16), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Pin_Number), Fields.Pin_Number.ToString(), GetType(Int16), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(cp.TableName, cp.Fn(CrossPath.Fields.CrossConnectGUID, False), Fields.CrossConnectGUID.ToString(), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Working), Fields.Working.ToString(), GetType(Boolean), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.Reserved), Fields.Reserved.ToString(), GetType(Boolean), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			' The position the client's connectivity control reads from the path dropdown rows.
			m_DbFields.Add(New DBField(t.ViewName, t.Fn(TerminalAppearanceList.Fields.terminalPosition), Fields.terminalPosition.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			' The enum members terminalKEY, terminalPositionKEY, AppearanceGUID, OppositeGUID,
			' AssignmentDeleted and AssignmentDeviceUse get no DBField here, so the collection
			' built above has no entry under those names.
			Return m_DbFields

		End Function

		''' <summary>
		''' Looks up a column by its enum member's name. This works because every alias added in
		''' GetFields is the same Fields member's ToString(). The collection is filled through
		''' ViewFields on first use.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = Me.ViewFields
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' One property serves both interfaces, so the data definition's table-or-view name and the
		''' database view name are always the same ViewNameShared value.
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared()
			End Get
		End Property

		''' <summary>
		''' Builds a relationship whose target is a new TerminalAppearanceUsage, keyed on
		''' ConnectionPathGUID. The listed columns (path, binding post, frame, row/block/pin and the
		''' GUIDs) are carried alongside the key. All names come from the Fields enum, so renaming a
		''' member changes the column name the relationship refers to.
		''' </summary>
		Public Shared Function PathGUIDRelationship() As DBField.SchemaRelationship
			Dim Rec As New TerminalAppearanceUsage()
			Return New DBField.SchemaRelationship(Rec, Fields.ConnectionPathGUID.ToString(),
												  New String() {Fields.Path_Number.ToString(), Fields.Binding_Post.ToString(),
												  Fields.FrameGuid.ToString(), Fields.Frame_Name.ToString(),
												  Fields.Row_Number.ToString(), Fields.Block_Number.ToString(), Fields.Pin_Number.ToString(), Fields.GUID.ToString(), Fields.CrossConnectGUID.ToString(), Fields.TerminalGUID.ToString()})

		End Function

		''' <summary>
		''' Member names double as column aliases and as lookup keys. Their order does not set the
		''' column order, which follows the Add calls in GetFields.
		''' </summary>
		Public Enum Fields
		    GUID
		    ConnectionGUID
		    ConnectionPathGUID
		    BuildingGUID
		    Building_Name
		    TerminalGUID
		    Connection_Name
		    Path_Number
		    Binding_Post
		    FrameGuid
		    Frame_Name
		    Row_Number
		    Block_Number
		    Pin_Number
		    CrossConnectGUID
		    Working
		    Reserved
		    terminalKEY
		    terminalPosition
		    terminalPositionKEY
		    AppearanceGUID
		    OppositeGUID
		    AssignmentDeleted
		    AssignmentDeviceUse
		End Enum
	End Class


	Partial Class TerminalConnectionList
		Implements IClsDatabaseView
		Implements IClsDataDefinition

		''' <summary>
		''' Alias names of the view's columns; ConnectionGUID is filled from the TerminalConnection
		''' ConnectionGroupGUID column.
		''' </summary>
		Public Enum Fields
			GUID
			BuildingGUID
			Sort
			TerminalGUID
			ConnectionGUID
			Distance_In_Feet
			Wire_Gauge
			Home_Termination
			Terminal_Connection_Description
		End Enum

		Private m_DbFields As DBFieldCollection

		Public Sub New()
		End Sub

		''' <summary>
		''' Returns meta properties whose action class list holds the single entry "Building".
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim res As New MetaSchemaProperties
			res.ActionClass.Add("Building")
			Return res
		End Function

		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared()
			End Get
		End Property

		''' <summary>
		''' Returns the column's alias, which is just the enum member's name and not a qualified
		''' source column.
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString()
			End Get
		End Property

		''' <summary>
		''' Builds the view's SELECT text: the column expressions from ViewFields, then Terminal
		''' inner-joined to TerminalConnection on matching terminal GUIDs. The join is needed
		''' because BuildingGUID comes from the Terminal table, while every other column comes from
		''' TerminalConnection.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim tcn As New TerminalConnection()
				Dim t As New Terminal()
				Dim resSQL As New StringBuilder(1024)
				resSQL.Append("SELECT ")
				' Starts False and becomes True once a column has been written, so a comma goes
				' before every column but the first; columns A, B and C give "SELECT A,B,C".
				Dim first As Boolean
				For Each field As DBField In ViewFields
					If first Then
						resSQL.Append(",")
					End If
					resSQL.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					first = True
				Next
				resSQL.Append(FROM)
				resSQL.Append(t.TableName)
				resSQL.Append(INNERJOIN)
				resSQL.Append(tcn.TableName)
				resSQL.Append([ON])
				' Join condition: Terminal.GUID equals TerminalConnection.TerminalGUID.
				resSQL.Append(t.Fn(Terminal.Fields.GUID, True))
				resSQL.Append("=")
				resSQL.Append(tcn.Fn(TerminalConnection.Fields.TerminalGUID, True))
				Return resSQL.ToString()
			End Get
		End Property

		''' <summary>
		''' Builds the column collection once and returns the cached instance afterwards; both
		''' interfaces' field lists share it.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Takes BuildingGUID from Terminal and every other column from TerminalConnection,
		''' aliasing each to the matching Fields name.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim tcn As New TerminalConnection()
			Dim trm As New Terminal()

			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField(tcn.TableName, tcn.Fn(TerminalConnection.Fields.GUID, False), Fields.GUID.ToString(), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(trm.TableName, trm.Fn(Terminal.Fields.BuildingGUID, False), Fields.BuildingGUID.ToString(), GetType(Guid), Building.GUIDRelationship(True, Nothing), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(tcn.TableName, tcn.Fn(TerminalConnection.Fields.Sort, False), Fields.Sort.ToString(), GetType(Integer), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(tcn.TableName, tcn.Fn(TerminalConnection.Fields.TerminalGUID, False), Fields.TerminalGUID.ToString(), GetType(Guid), Terminal.GUIDRelationship(), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			' ConnectionGUID reads the ConnectionGroupGUID column and links to
			' ConnectionGroupSiteView. It is the only column here given a ConnectionDropdown
			' object.
			m_DbFields.Add(New DBField(tcn.TableName, tcn.Fn(TerminalConnection.Fields.ConnectionGroupGUID, False), Fields.ConnectionGUID.ToString(), GetType(Guid), ConnectionGroupSiteView.GUIDRelationship(), DBField.SqlAggregateType.None, New TerminalConnectionList.ConnectionDropdown(), False, Nothing, Nothing))
			' Distance_In_Feet is declared as String, not as a numeric type.
			m_DbFields.Add(New DBField(tcn.TableName, tcn.Fn(TerminalConnection.Fields.Distance_In_Feet, False), Fields.Distance_In_Feet.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(tcn.TableName, tcn.Fn(TerminalConnection.Fields.Wire_Gauge, False), Fields.Wire_Gauge.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(tcn.TableName, tcn.Fn(TerminalConnection.Fields.Home_Termination, False), Fields.Home_Termination.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(tcn.TableName, tcn.Fn(TerminalConnection.Fields.Terminal_Connection_Description, False), Fields.Terminal_Connection_Description.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			Return m_DbFields
		End Function
		''' <summary>
		''' Same lookup as in TerminalAppearanceUsage: keyed by the enum name, and it fills the
		''' cache on the first call.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = Me.ViewFields
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property
	End Class


	Partial Class TerminalFrameList
		Implements IClsDatabaseView
		Implements IClsDataDefinition

		Public Enum Fields
			GUID
			BuildingGUID
			Frame_Name
			TerminalGUID
		End Enum

		Private m_DbFields As DBFieldCollection

		Public Sub New()
		End Sub

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim res As New MetaSchemaProperties
			res.ActionClass.Add("Building")
			Return res
		End Function

		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared()
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString()
			End Get
		End Property

		''' <summary>
		''' Selects the columns from TerminalFrame inner-joined to Terminal on
		''' TerminalFrame.TerminalGUID = Terminal.GUID; the Terminal side supplies BuildingGUID.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim trm_frame As New TerminalFrame()
				Dim t As New Terminal()
				Dim resSQL As New StringBuilder(1024)
				resSQL.Append("SELECT ")
				' Same comma flag as in TerminalConnectionList: a comma goes before each column
				' after the first.
				Dim first As Boolean
				For Each field As DBField In ViewFields
					If first Then
						resSQL.Append(",")
					End If
					resSQL.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					first = True
				Next
				resSQL.Append(FROM)
				resSQL.Append(trm_frame.TableName)
				resSQL.Append(INNERJOIN)
				resSQL.Append(t.TableName)
				resSQL.Append([ON])
				resSQL.Append(trm_frame.Fn(TerminalFrame.Fields.TerminalGUID, True))
				resSQL.Append("=")
				resSQL.Append(t.Fn(Terminal.Fields.GUID, True))
				Return resSQL.ToString()
			End Get
		End Property

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Adds the columns in the order GUID, Frame_Name, BuildingGUID, TerminalGUID. This Add
		''' order, not the enum order (which puts BuildingGUID second), sets the SELECT column
		''' order.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim trm_frame As New TerminalFrame()
			Dim t As New Terminal()
			m_DbFields = New DBFieldCollection()

			m_DbFields.Add(New DBField(trm_frame.TableName, trm_frame.Fn(TerminalFrame.Fields.GUID, False), Fields.GUID.ToString(), GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(trm_frame.TableName, trm_frame.Fn(TerminalFrame.Fields.Frame_Name, False), Fields.Frame_Name.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			' BuildingGUID is related to Building through GUIDRelationship(True, Nothing), as in
			' TerminalConnectionList.
			m_DbFields.Add(New DBField(t.TableName, t.Fn(Terminal.Fields.BuildingGUID, False), Fields.BuildingGUID.ToString(), GetType(Guid), Building.GUIDRelationship(True, Nothing), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(trm_frame.TableName, trm_frame.Fn(TerminalFrame.Fields.TerminalGUID, False), Fields.TerminalGUID.ToString(), GetType(Guid), Terminal.GUIDRelationship(), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
			Return m_DbFields
		End Function
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = Me.ViewFields
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property
	End Class


	Partial Class TerminalFrameUsage
		Implements IClsDatabaseView
		Implements IClsDataDefinition


		''' <summary>
		''' Column cache, filled on first access through ViewFields.
		''' </summary>
		Private m_DbFields As DBFieldCollection

		Public Sub New()
		End Sub

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim res As New MetaSchemaProperties
			res.ActionClass.Add("Building")
			Return res
		End Function

		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared()
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString()
			End Get
		End Property

		''' <summary>
		''' Builds a grouped SELECT. ConnectionMultiple is inner-joined to ConnectionPath,
		''' ConnectionPath to ConnectionGroup, and ConnectionMultiple to Terminal. That result is
		''' then right-outer-joined to TerminalRowBlockPin and grouped by the columns marked
		''' GroupBy.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim cnm As New ConnectionMultiple()
				Dim cpt As New ConnectionPath()
				Dim cng As New ConnectionGroup()
				Dim rbp As New TerminalRowBlockPin()
				Dim t As New Terminal()
				Dim resSQL As New StringBuilder(1024)
				resSQL.Append("SELECT ")
				Dim first As Boolean
				For Each field As DBField In ViewFields
					If first Then
						resSQL.Append(",")
					End If
					resSQL.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
					first = True
				Next
				resSQL.Append(FROM)
				' Only this first SQLInnerJoin call passes True as its fifth argument; the next
				' two pass False, and all three append to the same FROM clause.
				resSQL.Append(SQLInnerJoin(cnm.TableName, cnm.Fn(ConnectionMultiple.Fields.ConnectionPathGUID, False), cpt.TableName, cpt.Fn(ConnectionPath.Fields.GUID, False), True, Nothing, False))
				resSQL.Append(SQLInnerJoin(cpt.TableName, cpt.Fn(ConnectionPath.Fields.ConnectionGroupGUID, False), cng.TableName, cng.Fn(ConnectionGroup.Fields.GUID, False), False, Nothing, False))
				resSQL.Append(SQLInnerJoin(cnm.TableName, cnm.Fn(ConnectionMultiple.Fields.TerminalGUID, False), t.TableName, t.Fn(Terminal.Fields.GUID, False), False, Nothing, False))
				' A right outer join keeps every TerminalRowBlockPin row, with nulls on the
				' connection side wherever no ConnectionMultiple row matches its frame, row and
				' block.
				resSQL.Append(RIGHTOUTERJOIN)
				resSQL.Append(rbp.TableName)
				resSQL.Append([ON])
				resSQL.Append(cnm.Fn(ConnectionMultiple.Fields.FrameGUID, True))
				resSQL.Append(EQUAL)
				resSQL.Append(rbp.Fn(TerminalRowBlockPin.Fields.FrameGUID, True))
				resSQL.Append([AND])
				resSQL.Append(cnm.Fn(ConnectionMultiple.Fields.Row_Number, True))
				resSQL.Append(EQUAL)
				resSQL.Append(rbp.Fn(TerminalRowBlockPin.Fields.Row_Number, True))
				' Pin number is not compared, so each pin row of a matched block joins to the same
				' ConnectionMultiple rows.
				resSQL.Append([AND])
				resSQL.Append(cnm.Fn(ConnectionMultiple.Fields.Block_Number, True))
				resSQL.Append(EQUAL)
				resSQL.Append(rbp.Fn(TerminalRowBlockPin.Fields.Block_Number, True))
				resSQL.Append(GROUPBY)
				' Reset so the GROUP BY list gets its own comma handling, separate from the SELECT
				' list.
				first = False
				For Each field As DBField In ViewFields
					' Only fields marked GroupBy are listed, in collection order, using
					' PermName(True); GroupBy fields X and Y give "GROUP BY X,Y".
					If field.SqlAggregateTypeValue = DBField.SqlAggregateType.GroupBy Then
						If first Then
							resSQL.Append(",")
						End If
						resSQL.Append(field.PermName(True))
						first = True
					End If

				Next
				Return resSQL.ToString()
			End Get
		End Property

		''' <summary>
		''' Returns the cached collection, building it through GetFields on first access.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property


	End Class


End Class
End Namespace
