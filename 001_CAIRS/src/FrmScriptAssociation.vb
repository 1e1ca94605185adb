' Shows switch actions in a list-and-details form, with a nested grid of associated scripts under
' each action and, under each script, a grid of its argument associations. The base form creates
' the tree controller with a switch action set. The override then attaches the two child bands,
' each with its own list and update actions and the columns that tie it to its parent row. A new
' script association row takes its switch action GUID from the parent row, and saving is handed to
' the tree controller.
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic

Public Class FrmScriptAssociation
    Inherits CAIRS.FrmGenericListDetails

    Private m_switchGuid As Guid

    Public Sub New(ByVal switchGuid As Guid)

        ' This call is required by the Windows Form Designer.
        MyBase.New(New UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchAction, Nothing), True, True)
        InitializeComponent()

        m_switchGuid = switchGuid

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet)
        ' The base call runs first because the child bands are attached to
        ' treeController.PrimaryBand, which the base setup provides.
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

        Dim switchScriptActionAssoc As ZenleMexBand = treeController.PrimaryBand.AddChildBand(SwitchScriptActionAssocActionSet, False)
        switchScriptActionAssoc.BandCaption = "Associated Scripts"
        'MEID = 811.
        'To fetch associated script along with search criteria 
        Dim switchActionAssocActionBase As New Unique.CAIRS.Common.Schema.SwitchAction
        Dim switchScriptActionAssocActionBase As New Unique.CAIRS.Common.Schema.SwitchScriptActionAssoc
        ' The first entry names only the parent action's GUID. The second pairs that GUID with the
        ' association's SwitchActionGUID field, so script rows are matched to their action through
        ' that field.
        switchScriptActionAssoc.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(switchActionAssocActionBase.Fn(Unique.CAIRS.Common.Schema.SwitchAction.Fields.GUID, False)))
        switchScriptActionAssoc.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(switchActionAssocActionBase.Fn(Unique.CAIRS.Common.Schema.SwitchAction.Fields.GUID, False), switchScriptActionAssocActionBase.Fn(Unique.CAIRS.Common.Schema.SwitchScriptActionAssoc.Fields.SwitchActionGUID, False)))

        ' Looking the band up by its index returns the script band just added. The argument band
        ' therefore nests one level below the scripts, not beside them.
        Dim ScriptBandIndex As Integer = treeController.PrimaryBand.ChildBandList.IndexOf(switchScriptActionAssoc)
        Dim switchScriptargumentAssoc As ZenleMexBand = treeController.PrimaryBand.ChildBandList(ScriptBandIndex).AddChildBand(SwitchScriptArgumentAssocActionSet, False)

        'MEID = 811.
        Dim switchScriptargumentAssocActionBase As New Unique.CAIRS.Common.Schema.SwitchScriptActionArgAssoc
        switchScriptargumentAssoc.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(switchScriptActionAssocActionBase.Fn(Unique.CAIRS.Common.Schema.SwitchScriptActionAssoc.Fields.GUID, False)))
        ' The parent script association's ScriptGUID is paired with a column given by the literal
        ' name "ScriptGUID" rather than through a schema field.
        switchScriptargumentAssoc.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(switchScriptActionAssocActionBase.Fn(Unique.CAIRS.Common.Schema.SwitchScriptActionAssoc.Fields.ScriptGUID, False), "ScriptGUID"))

    End Sub

    Private Function SwitchScriptActionAssocActionSet() As UniqueActionSet
        Const ACTION_LIST As String = "SwitchScriptActionAssoc.LIST"
        Const ACTION_UPDATE As String = "SwitchScriptActionAssoc.UPDATE"

        ' This two-argument overload supplies only a list action and an update action.
        Return New UniqueActionSet(ACTION_LIST, ACTION_UPDATE)
    End Function
    Private Function SwitchScriptArgumentAssocActionSet() As UniqueActionSet
        Const ACTION_LIST As String = "SwitchScriptActionArgAssoc.LIST"
        Const ACTION_UPDATE As String = "SwitchScriptActionArgAssoc.UPDATE"

        ' In this six-argument overload, only the first and fourth positions are set, to the list
        ' and update actions; the other four are Nothing.
        Return New UniqueActionSet(ACTION_LIST, Nothing, Nothing, ACTION_UPDATE, Nothing, Nothing)
    End Function

    Private Sub m_treeController_AfterRowAdded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        'Set the PARENT GUID to child
        'MEID = 811.
        Dim tableName As String = e.uniqueBand.PrimaryDataTable.TableName
        Dim switchScriptActionAssocActionbase As New Unique.CAIRS.Common.Schema.SwitchScriptActionAssoc
        Dim switchScriptactionArgAssocActionBase As New Unique.CAIRS.Common.Schema.SwitchScriptActionArgAssoc
        ' Only rows added to the script association band get a parent key here; new argument rows
        ' are left as they are.
        If tableName = switchScriptActionAssocActionbase.TableName Then
            Dim parentGUID As Guid = e.rowManagerForNewRow.ParentRowManager.RelatedDataRow("GUID")
            e.rowManagerForNewRow.UpdateFieldIfFound(switchScriptActionAssocActionbase.Fn(Unique.CAIRS.Common.Schema.SwitchScriptActionAssoc.Fields.SwitchActionGUID, False), parentGUID)
        End If
    End Sub

    Protected Overrides Function DoSave() As Boolean
        ' Whether the save succeeded is whatever the tree controller reports; the form does no
        ' saving of its own.
        Return m_treeController.SaveData
    End Function

End Class
