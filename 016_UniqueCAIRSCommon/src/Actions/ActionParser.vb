' Maps an action key's leading segment to the fully qualified type name of its business object and
' delegates root-action and DAO name resolution. It also narrows a menu security interface to this
' namespace's ActionSecurityGroup, throwing when it cannot.
Namespace Actions
	Public Class ActionParser
		Public Shared Function GetBOInstanceName(ByVal p_actionID As String) As String
			Dim iPos As Integer
			iPos = InStr(p_actionID, ".")
			' With "Users.Insert", InStr gives 6 and Left takes 5 characters, "Users"; a key with
			' no dot gives iPos 0, so Left receives -1 and raises an error before Case Else is
			' reached.
			Select Case Left(p_actionID, iPos - 1)
				Case "Users"
					Return "Unique.CAIRS.BO.User"
				Case "BillingAccountOrgAssoc"
					Return "Unique.CAIRS.DAO.BillingAccountOrgAssoc"
				Case "WorkFlowCustomField"
					Return "Unique.CAIRS.BO.WorkFlowCustomField"
				Case "SMA"
					Return "Unique.CAIRS.BO.SMA"
				Case "WorkOrderMain"
					Return "Unique.CAIRS.BO.WorkOrderMain"
				Case "NumberPlan"
					Return "Unique.CAIRS.BO.NumberPlan"
				Case Else
					Throw New Exception("Unrecognized action for BO Instancing")
			End Select
		End Function

		Public Shared Function GetDAOInstanceName(ByVal p_actionID As String) As String
			Dim sAction As String
			' The DAO name is built from the root action, so whatever GetRootAction returns must
			' match a DAO class name exactly.
			sAction = GetRootAction(p_actionID)
			Return "Unique.CAIRS.DAO." & sAction
		End Function

		Public Shared Function GetRootAction(ByVal actionKey As String) As String
			Return Unique.Framework.Generic.ModelUtil.GetRootAction(actionKey)
		End Function

		Public Shared Function GetActionSecurityGroup(ByVal securityInterface As Unique.Utilities.Menu.IActionSecurityGroup) As ActionSecurityGroup
			If TypeOf securityInterface Is ActionSecurityGroup Then
				Return CType(securityInterface, ActionSecurityGroup)
			Else
				Throw New InvalidCastException("IActionSecurityGroup must be convertible to Actions.ActionSecurityGroup")
			End If
		End Function
	End Class

End Namespace
