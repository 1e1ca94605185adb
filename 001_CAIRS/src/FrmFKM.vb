' Edits one feature key map record in the generic edit form, with a toolbar group whose "Buttons"
' tool opens FrmFkmFeatures over the same DataSetInModel. Every time the form is activated, the
' details grid gets drop-downs and hides every column past the third. The grid also commits each
' cell edit at once, and an empty record GUID is replaced with a new one. Saving invokes the
' callback and can close the form, and save-then-new starts a record under the same parent and
' repeats the grid setup.
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities
Imports Unique.Utilities
Imports Microsoft.SqlServer.MessageBox
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema



Public Class FrmFKM
    Inherits FrmGenericEditMain

    Private Const Buttons As String = "Buttons"

    Public Enum FeatureKeyMapAction
        [New]
        Modify
    End Enum


    Private m_useWopr As Boolean

    ''' <summary>The details form's grid (the feature key map record).</summary>
    Private ReadOnly Property Grid As UltraGrid
        Get
            Return m_frmDetails.Grid
        End Get
    End Property

    Sub New(ByVal p_callBack As Callback,
            ByVal displayOption As CAIRSMenuForm.CommonFormDisplayOptions,
            ByVal actionKeyInsertBegin As String,
            ByVal actionKeyInsert As String,
            ByVal actionKeySelect As String,
            ByVal actionKeyUpdate As String,
            Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing,
            Optional ByVal settings As UltraToolbar.ToolHelper = Nothing)

        ' The toolbar passed to the base always comes from GetSettings, which adds the Buttons
        ' group and hides the default Delete and Save-and-New actions.
        MyBase.New(p_callBack, actionKeyInsertBegin, actionKeyInsert, actionKeySelect, actionKeyUpdate, deleteFunction, GetSettings())

        InitializeComponent()

    End Sub

    Private Shared Function GetSettings() As UltraToolbar.ToolHelper
        Dim settings As New UltraToolbar.ToolHelper("Feature Key Map", 0L)
        settings.BeginNewGroup()
        settings.AddButtonTool(Buttons, Buttons, Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, False, Nothing, False, True, -1)

        settings.FinishNewGroup("Configuration", "Configuration", False)
        settings.HideDefaultDeleteAction = True
        settings.HideDefaultSaveAndNewAction = True
        Return settings
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Only the Buttons key is handled here, and every other tool key goes to the base form's
        ' handling.
        Select Case e.Tool.Key
            Case Buttons
                Do_Buttons()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub Do_Buttons()
        Dim featuresForm As New FrmFkmFeatures(DataSetInModel)
        featuresForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly.
        featuresForm.Dispose()
    End Sub

    Private Sub Do_Switch()

        Dim switchTypeGuid As Guid = New Guid(Grid.Rows(0).Cells(FeatureKeyMap.Fields.RelatedSwitchGUID.ToString).Value.ToString)
        Dim selector As New FrmSwitchDropDown(switchTypeGuid)

        selector.ShowDialog(False)

        If selector.DialogResult = System.Windows.Forms.DialogResult.OK Then
            'The primary table must always be at index 0
            DataSetInModel.Tables(0).Rows(0).Item(FeatureKeyMap.Fields.RelatedSwitchGUID.ToString) = selector.SwitchGuid
            ' The value was written straight into the data table rather than edited in the grid,
            ' so the change flag must be set by hand.
            AMC.HasChanges = True 'Programically changed the vlaue of the cell
        End If

    End Sub

    Friend Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean
        If DoSaving() Then
            ' The callback runs before any close, so the caller is notified while this form still
            ' exists.
            CallbackAddress.Invoke()
            If closeAfterSave Then Me.Close()
            Return True
        End If
        Return False
    End Function

    Protected Overrides Sub SaveThenNew()
        If DoSaving() Then
            m_frmDetails.NewRecord(m_frmDetails.m_parentSearchGuid)
            ' The new record needs the same column hiding and GUID assignment as the first one.
            Me.SetAdditionalGridProperties()
        End If
    End Sub

    Private Function DoSaving() As Boolean

        Return True

    End Function


    ''' <summary>
    ''' Repeating the setup on every activation is harmless, because a GUID is only generated while
    ''' the cell is still empty.
    ''' </summary>
    Private Sub FrmFKM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.SetAdditionalGridProperties()
    End Sub

    Private Sub SetAdditionalGridProperties()
        Displays.MakeDropDown(DataSetInModel, Grid)

        Dim columnCount As Integer = DataSetInModel.Tables.Item("FeatureKeyMap").Columns.Count
        ' For example, with 5 columns, indexes 3 and 4 are hidden and only the first three stay
        ' visible.
        If columnCount > 3 Then
            For count As Integer = 3 To (DataSetInModel.Tables.Item("FeatureKeyMap").Columns.Count) - 1
                Grid.Rows.Band.Columns(count).Hidden = True
            Next
        End If

        ' OnCellChange pushes each cell edit to the data source immediately instead of waiting for
        ' the row to lose focus.
        Grid.UpdateMode = UpdateMode.OnCellChange

        ' An empty GUID marks a record that has no key yet, so it gets a new Guid.
        If New Guid(Grid.Rows(0).Cells(FeatureKeyMap.Fields.GUID.ToString).Value.ToString) = Guid.Empty Then
            Grid.Rows(0).Cells(FeatureKeyMap.Fields.GUID.ToString).Value = Guid.NewGuid
        End If
    End Sub

    Private Function CheckSwitchStatus(ByVal requestGuid As Guid) As Boolean

        Dim progressForm As New SwitchRequestProgress
        progressForm.ShowProgress(requestGuid, Unique.DTO.Table.SwitchRequest.ProcessStatus.NotExecuted,
                                  "Feature Key Map", Me)
        ' The result is whatever Success the progress form reports after tracking the request from
        ' its NotExecuted status.
        CheckSwitchStatus = progressForm.Success

    End Function
End Class
