' Defines a grouped view over call pickup groups that reports, for each group, the lowest port
' name reached through its members' set buttons. GetFields fixes four columns and their grouping
' roles, and ViewFields caches that list in m_DbFields. CreateViewSelectQueryText walks the cached
' list to write the select list, joins members to buttons, sets, ports and groups, and then
' appends the group-by clause built from the same list. The third column is special-cased as MIN,
' so its position in GetFields and the index tested in the loop must agree.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

	''' <summary>
	''' Call Pickup group by LEN
	''' </summary>
	Partial Public Class CallPickUpLinkLEN
		Implements IClsDatabaseView, IClsDataDefinition

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New MetaSchemaProperties
			props.ActionClass.Add("SetManagement")
			Return props
		End Function

		''' <summary>
		''' Order matters: index 2 must be the port name column, because CreateViewSelectQueryText
		''' wraps exactly that position in MIN. GUID, name and switch are tagged GroupBy, and the
		''' port column is left untagged.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim cp As New CallPickUpGroup
			Dim ptd As New PortDetail
			Dim f As New DBFieldCollection
			f.Add(New DBField(cp.TableName, cp.Fn(CallPickUpGroup.Fields.GUID, False), Fields.GUID.ToString, GetType(Guid)), Fields.GUID.ToString, DBField.SqlAggregateType.GroupBy)
			f.Add(New DBField(cp.TableName, cp.Fn(CallPickUpGroup.Fields.Call_Pickup_Name, False), Fields.Call_Pickup_Name.ToString, GetType(String)), Fields.Call_Pickup_Name.ToString, DBField.SqlAggregateType.GroupBy)
			f.Add(New DBField(ptd.TableName, ptd.Fn(PortDetail.Fields.Port_Name, False), Fields.Lowest_Link_LEN.ToString, GetType(String)))
			f.Add(New DBField(cp.TableName, cp.Fn(CallPickUpGroup.Fields.SwitchGUID, False), Fields.SwitchGUID.ToString, GetType(Guid)), Fields.SwitchGUID.ToString, DBField.SqlAggregateType.GroupBy)
			Return f
		End Function

		''' <summary>
		''' Create view query text
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim cpGroup As New CallPickUpGroup
				Dim cpGrMember As New CallPickUpGroupMember
				Dim sMain As New SetMain
				Dim sButton As New SetButton
				Dim ptd As New PortDetail
				Dim f = ViewFields

				Dim sql As New Text.StringBuilder(1024)
				sql.Append("SELECT ")
				' Writes each column as TableName.PermName with commas between them and none after
				' the last. Position 2 is emitted as MIN(...) AS Lowest_Link_LEN, so the grouped
				' query yields one lowest port name per group.
				For c = 0 To f.Count - 1
					If c = 2 Then
						sql.Append("MIN(" & f(c).TableName & "." & f(c).PermName & ") AS Lowest_Link_LEN")
						If c < f.Count - 1 Then sql.Append(",")
					Else
						sql.Append(f(c).TableName & "." & f(c).PermName)
						If c < f.Count - 1 Then sql.Append(",")
					End If
				Next
				sql.Append(FROM)
				' Inner joins link member to button, button to set, set to port, and member to
				' group, so a group without a member on a button that has a set and a port
				' produces no row.
				sql.Append(ADOMod.SQLInnerJoin(cpGrMember.TableName, cpGrMember.Fn(CallPickUpGroupMember.Fields.SetButtonGUID, False), sButton.TableName, sButton.Fn(SetButton.Fields.GUID, False), True, Nothing, False))
				sql.Append(ADOMod.SQLInnerJoin(sButton.TableName, sButton.Fn(SetButton.Fields.SetGUID, False), sMain.TableName, sMain.Fn(SetMain.Fields.GUID, False), False, Nothing, False))
				sql.Append(ADOMod.SQLInnerJoin(sMain.TableName, sMain.Fn(SetMain.Fields.PortGUID, False), ptd.TableName, ptd.Fn(PortDetail.Fields.GUID, False), False, Nothing, False))
				sql.Append(ADOMod.SQLInnerJoin(cpGrMember.TableName, cpGrMember.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID, False), cpGroup.TableName, cpGroup.Fn(CallPickUpGroup.Fields.GUID, False), False, Nothing, False))
				sql.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))

				Return sql.ToString
			End Get
		End Property
		''' <summary>
		''' Returns the bare enum name, or the name prefixed with the view name when asked. For
		''' example, Fields.SwitchGUID with True gives "CallPickUpLinkLEN.SwitchGUID".
		''' </summary>
		Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "CallPickUpLinkLEN." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If
			End Get
		End Property
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
		''' <summary>
		''' Looks the field up by its enum name in the cached list, filling the cache through
		''' ViewFields first if it is empty.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
		Public Enum Fields
		    GUID
		    Call_Pickup_Name
		    Lowest_Link_LEN
		    SwitchGUID
		    LogicalEndBeginning
		    LogicalEndEnd
		End Enum
	End Class
End Class
End Namespace
