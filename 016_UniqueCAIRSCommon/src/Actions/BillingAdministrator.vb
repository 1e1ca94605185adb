' Declares the action names of a group that has a single update action, and builds the group's
' action table on request. GetAllActions hands a new table, this instance and the sub-action flag
' to AddBasic, then calls GetSubActions, which adds nothing here.
Imports Unique
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities


Namespace Actions
	Public Class BillingAdministrator : Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

        Public Const ClassName As String = "BillingAdministrator"

        Public Const Update As String = "BillingAdministrator.UPDATE"

        ''' <summary>
        ''' Every basic key except UpdateKey returns an empty string, so Update is the only action
        ''' name this class supplies itself.
        ''' </summary>
        ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return ""
			End Get
		End Property

		ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return ""
			End Get
		End Property

		ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return ""
			End Get
		End Property

		ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return ""
			End Get
		End Property

		ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return ""
			End Get
        End Property

        ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				' Built from the runtime type name, not from ClassName, so a derived class would
				' report its own name.
				Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			' GetSubActions is empty, so the flag changes the result only through what AddBasic
			' does with it.
			If includeSubActions Then GetSubActions(hstActions)

			Return hstActions
		End Function

		Private Sub GetSubActions(hstActions As Hashtable)

        End Sub


	End Class
End Namespace
