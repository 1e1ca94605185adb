' Defines the SwitchLineClassCode action keys: the six basic record keys plus one extra
' update-style sub-action, RunLineClassCodeFix. GetAllActions first adds the basic actions through
' the shared helper, then appends the sub-action only when includeSubActions is True.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class SwitchLineClassCode
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "SwitchLineClassCode"
		Public Const Insert As String = "SwitchLineClassCode.INSERT"
		Public Const InsertBegin As String = "SwitchLineClassCode.INSERT.BEGIN"
		Public Const Update As String = "SwitchLineClassCode.UPDATE"
		Public Const Delete As String = "SwitchLineClassCode.DELETE"
		Public Const List As String = "SwitchLineClassCode.LIST"
        Public Const [Select] As String = "SwitchLineClassCode.SELECT"
        ''' <summary>
        ''' This key extends the UPDATE key with a suffix
        ''' ('SwitchLineClassCode.UPDATE.RUNLINECLASSCODEFIX'), and no IActionBasic property returns
        ''' it. GetAllActions is the only place it is registered here.
        ''' </summary>
        Public Const RunLineClassCodeFix As String = "SwitchLineClassCode.UPDATE.RUNLINECLASSCODEFIX"

#Region "IActionClass Members"

        Public ReadOnly Property DeleteKey() As System.String Implements IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey() As System.String Implements IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey() As System.String Implements IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey() As System.String Implements IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey() As System.String Implements IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey() As System.String Implements IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName() As System.String Implements IActionClass.ActionGroupName
			Get
				' Uses the runtime type name, which is 'SwitchLineClassCode' for this class.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
        End Property


        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' With includeSubActions False the table holds only what the basic helper adds. With
            ' True it also gets RunLineClassCodeFix, registered with the same AllowOnClient,
            ' AllowOnServer and ForceAllow Execute arguments the other sub-actions in this
            ' namespace pass.
            If includeSubActions Then
                AddActionToHashTable(hstActions, RunLineClassCodeFix, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
            End If

            Return hstActions
		End Function

#End Region

	End Class
End Namespace
