' Names the action strings for links between workflows and work centers and exposes the six basic
' ones through IActionBasic. GetAllActions returns the basic set from the shared helper. When the
' caller asks for sub-actions, it adds four more: select by guid, select by time frame, fetch the
' work center tree and save a time frame.
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class WorkFlowWorkCenterAssoc
        Implements IActionClass
        Implements IActionBasic

        ''' <summary>
        ''' Matches the type name; ActionGroupName reads the runtime type instead.
        ''' </summary>
        Public Const ClassName As String = "WorkFlowWorkCenterAssoc"

        Public Const Insert As String = "WorkFlowWorkCenterAssoc.INSERT"
        Public Const InsertBegin As String = "WorkFlowWorkCenterAssoc.INSERT.BEGIN"

        Public Const Update As String = "WorkFlowWorkCenterAssoc.UPDATE"
        Public Const Delete As String = "WorkFlowWorkCenterAssoc.DELETE"
        Public Const List As String = "WorkFlowWorkCenterAssoc.LIST"
        Public Const [Select] As String = "WorkFlowWorkCenterAssoc.SELECT"

        ''' <summary>
        ''' The qualifiers here are all upper case, unlike the mixed-case ones in the other action
        ''' classes; using the constants avoids mismatches in case.
        ''' </summary>
        Public Const SelectByGuid As String = "WorkFlowWorkCenterAssoc.SELECT.BYGUID"
        Public Const SelectTimeFrame As String = "WorkFlowWorkCenterAssoc.SELECT.BYTIMEFRAME"
        Public Const GetWorkCenterTree As String = "WorkFlowWorkCenterAssoc.SELECT.GETWORKCENTERTREE"
        ''' <summary>
        ''' SaveTimeFrame sits under UPDATE, while the other three sit under SELECT.
        ''' </summary>
        Public Const SaveTimeFrame As String = "WorkFlowWorkCenterAssoc.UPDATE.TIMEFRAME"

#Region "IActionClass"
        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property


        Public ReadOnly Property ActionGroupName As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Built from the runtime type name, "WorkFlowWorkCenterAssoc" here.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim allActions As New Hashtable
            AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            ' Sub-actions are added only when the flag is True, all four with Client, Server and
            ' Both. They are added after the basic set, so they join the same table.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(allActions, SelectByGuid, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, SelectTimeFrame, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, GetWorkCenterTree, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, SaveTimeFrame, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If
            Return allActions
        End Function
#End Region

    End Class
End Namespace
