Imports Unique.CAIRS.Common.Helpers.DAOCore.Organization


Namespace Helpers.DAOCore.Repair.Organization

	''' <summary>
	''' RESTRICTED USE CLASS
	''' This repair is intended to be used only once to change all existing peer relationships into parent child relationships.
	''' A future version may be able to convert peer relationships into children without creating a ladder, but that is beyond 
	''' the scope of the current solution.
	''' Once this repair is ran, LADDERS MUST NOT BE CREATED!  Use children the way they were originally intended to be used.
	''' </summary>
	Public Class ChangeAllPeerOrganizationsToChildren

		''' <summary>
		''' Throws when no organization level is defined, so an instance always has a maximum level
		''' to check against.
		''' </summary>
		Public Sub New()
			Initialize()
		End Sub

		Private Sub Initialize()
			Using cmdMaxOrgLevel As New GetMaxOrgLevel
				Dim maxLevel As Byte? = cmdMaxOrgLevel.GetMaxLevel
				If maxLevel.HasValue = False Then Throw New ApplicationException("There are no organization levels defined.  Unable to run repair.")
				Me.MaxOrgLevels = maxLevel.Value
			End Using
		End Sub

		Private Property MaxOrgLevels As Byte


		''' <summary>
		''' Walks down from each root. A child whose level is not its parent's plus one is moved to
		''' that level, and everything below it is renumbered one level per generation. Example: a
		''' root at level 1 with a child at level 1 moves the child to 2 and its children to 3.
		''' Returns the number of level updates.
		''' </summary>
		Public Function RunRepair() As Integer
			Dim dtRoot As DataTable = Nothing
			Using cmdLoadList As New LoadRootOrganizationList
				dtRoot = cmdLoadList.LoadRootList
			End Using
			Using cmdUpdate As New UpdateOrganizationLevel
				Using cmdLoadChildren As New LoadChildrenAndPeersForParent
					Return RunRepair_LoopParents(dtRoot, cmdLoadChildren, cmdUpdate)
				End Using
			End Using
		End Function

		Private Function RunRepair_LoopParents(dtRoot As DataTable, cmdLoadChildren As LoadChildrenAndPeersForParent, cmdUpdateLevel As UpdateOrganizationLevel) As Integer
			Dim iCount As Integer = 0
			Dim sch As CAIRS.Common.Schema.OrgData = cmdLoadChildren.Sch
			Dim colLevel As DataColumn = dtRoot.Columns(sch.Fn(CAIRS.Common.Schema.OrgData.Fields.Organization_Level, False))
			Dim colGuid As DataColumn = dtRoot.Columns(sch.Fn(CAIRS.Common.Schema.OrgData.Fields.GUID, False))
			For Each dr As DataRow In dtRoot.Rows
				Dim lvl As Byte = CType(dr(colLevel), Byte)
				Dim guidParent As Guid = CType(dr(colGuid), Guid)
				iCount += RunRepair_LoopChildren(lvl, guidParent, cmdLoadChildren, cmdUpdateLevel)
			Next
			Return iCount
		End Function

		Private Function RunRepair_LoopChildren(parentLevel As Integer, guidFromParent As Guid, cmdLoadChildren As LoadChildrenAndPeersForParent, cmdUpdateLevel As UpdateOrganizationLevel) As Integer
			Dim iCount As Integer = 0
			Dim sch As CAIRS.Common.Schema.OrgData = cmdLoadChildren.Sch
			Dim dt As DataTable = cmdLoadChildren.LoadChildAndPeerList(guidFromParent)
			Dim colLevel As DataColumn = dt.Columns(sch.Fn(CAIRS.Common.Schema.OrgData.Fields.Organization_Level, False))
			Dim colGuid As DataColumn = dt.Columns(sch.Fn(CAIRS.Common.Schema.OrgData.Fields.GUID, False))
			For Each dr As DataRow In dt.Rows
				Dim child_level As Byte = CType(dr(colLevel), Byte)
				' Overflows if the parent is at level 255.
				Dim expected_level As Byte = CByte(parentLevel + 1)
				Dim child_Guid As Guid = CType(dr(colGuid), Guid)
				' A moved child's subtree is renumbered by FixDescendants and not walked again
				' here.
				If child_level <> expected_level Then
					'adjust level for this guy
					iCount += FixDescendants(child_Guid, expected_level, cmdLoadChildren, cmdUpdateLevel)
					iCount += FixSingleChild(child_Guid, expected_level, cmdUpdateLevel)
				Else
					'feed it into the queue and search for children
					iCount += RunRepair_LoopChildren(expected_level, child_Guid, cmdLoadChildren, cmdUpdateLevel)
				End If
			Next
			Return iCount
		End Function

		Private Function FixSingleChild(childGuid As Guid, newLevel As Byte, cmdUpdateLevel As UpdateOrganizationLevel) As Integer
			' Checked per row, so the exception can come after other rows in this run were already
			' updated.
			If newLevel > Me.MaxOrgLevels Then Throw New ApplicationException("There are not enough organization levels defined to change all peer organizations to children.  Please add more levels and try again.")
			cmdUpdateLevel.UpdateLevel(childGuid, newLevel)
			Return 1
		End Function

		''' <summary>
		''' ancestorLevel is the ancestor's new level; each child gets one more than it, whatever
		''' its current level.
		''' </summary>
		Private Function FixDescendants(ancestorGuid As Guid, ancestorLevel As Byte, cmdLoadChildren As LoadChildrenAndPeersForParent, cmdUpdateLevel As UpdateOrganizationLevel) As Integer
			Dim iCount As Integer = 0
			Dim sch As CAIRS.Common.Schema.OrgData = cmdLoadChildren.Sch
			Dim dt As DataTable = cmdLoadChildren.LoadChildAndPeerList(ancestorGuid)
			Dim colGuid As DataColumn = dt.Columns(sch.Fn(CAIRS.Common.Schema.OrgData.Fields.GUID, False))
			For Each dr As DataRow In dt.Rows
				Dim descendantGuid = CType(dr(colGuid), Guid)
				Dim newLevel As Byte = CByte(ancestorLevel + 1)
				iCount += FixDescendants(descendantGuid, newLevel, cmdLoadChildren, cmdUpdateLevel)
				iCount += FixSingleChild(descendantGuid, newLevel, cmdUpdateLevel)
			Next
			Return iCount
		End Function

	End Class

End Namespace
