' Declares an update name for the finalize group and one further update name, and builds the
' group's action table. AddBasic receives this instance and the flag first. GetSubActions then
' adds FinalizeBillingRunList, but only when sub-actions are requested.
Imports Unique
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities


Namespace Actions
	Public Class BillingRunFinalize : Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

        Public Const ClassName As String = "BillingRunFinalize"

        Public Const Update As String = "BillingRunFinalize.UPDATE"

        ''' <summary>
        ''' Sits under the UPDATE verb but is not returned by UpdateKey; only GetSubActions puts it
        ''' in the table.
        ''' </summary>
        Public Const FinalizeBillingRunList As String = "BillingRunFinalize.UPDATE.FinalizeBillingRunList"

        ''' <summary>
        ''' Every basic key other than UpdateKey yields an empty string.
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
				' Formed from the runtime type's name, so a subclass would display under its own
				' name.
				Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

			If includeSubActions Then GetSubActions(hstActions)

			Return hstActions
		End Function

		Private Sub GetSubActions(hstActions As Hashtable)

			    ' The array holds three Execute values and is given to the single registration
			    ' below.
			    Dim AllRoles As Execute() = New Execute() {Execute.None, Execute.Record, Execute.Specified}

			    AddBasic.AddActionToHashTable(hstActions, Actions.BillingRunFinalize.FinalizeBillingRunList, AllRoles)

		End Sub

	End Class
End Namespace
