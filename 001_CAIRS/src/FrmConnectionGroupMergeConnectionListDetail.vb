''' <summary>
''' Lists connection groups that share a given name but have a different GUID, and passes the GUID
''' of the row the user picks to a merge delegate supplied by the caller. The constructor stores
''' that delegate and binds the grid. LoadList builds an AND search, passes it as extra state to the
''' base list load, and enables the merge button only when the load succeeds. Clicking merge reads
''' the active row's GUID and invokes the delegate, and any exception is shown in an error form.
''' </summary>
Public Class FrmConnectionGroupMergeConnectionListDetail
    Inherits FrmGenericListDetails

    Public Sub New(ByVal mergeDelegate As MergeConnectionDelegate)
        MyBase.New(ActionGroup(), False, True)

        Me.InitializeComponent()

        ' Set after InitializeComponent, because grdPickList exists only once the designer has
        ' created the controls.
        Me.GridControl1 = Me.grdPickList
        m_mergeDelegate = mergeDelegate

    End Sub

    Private Shared Function ActionGroup() As ControlUtilities.Generic.UniqueActionSet

        Dim actionSet As New ControlUtilities.Generic.UniqueActionSet("ConnectionGroup.LIST.ByName", Nothing, Nothing, Nothing, Nothing, "Choose connection to merge")
        actionSet.ImageForBanner = My.Resources.Images.Connections_edit_24

        Return actionSet

    End Function
    '-------------------------------------------------------------------------------
    '   Inputs:   none
    '-------------------------------------------------------------------------------
    Protected Overrides Function LoadList_InitSearchControl() As Boolean

        Me.GridSearchControl1.InitControl(Nothing, "", False, True)

        Me.GridSearchControl1.BannerLabelText = Me.m_actionSet.CustomCaption
        Me.GridSearchControl1.BannerImage = Me.m_actionSet.ImageForBanner

        Return True

    End Function

    Public Shadows Sub LoadList(ByVal connectionGuid As Guid, ByVal connectionName As String)

        Dim groupBean As New Unique.CAIRS.Common.Schema.ConnectionGroup()

        Dim SearchGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[And])
        ' For a connection named "Sales" with GUID g, this keeps only other "Sales" groups whose
        ' GUID is not g, so a group cannot be offered as a merge target with itself.
        SearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(groupBean.Fn(Unique.CAIRS.Common.Schema.ConnectionGroup.Fields.GUID, False), "<>", connectionGuid, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        SearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(groupBean.Fn(Unique.CAIRS.Common.Schema.ConnectionGroup.Fields.Name, False), "=", connectionName, DbType.String, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        Dim listOfMoreStateItems As New List(Of Unique.Utilities.UniqueModelStateItem)
        listOfMoreStateItems.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", SearchGroup, DbType.[Object], False))                             ' Pass in simple search criteria to include with all searches

        ' Cleared first so a failed load does not leave rows from an earlier call behind.
        Me.grdPickList.ClearGridContents("", True)
        If MyBase.LoadList(listOfMoreStateItems) = False Then
            Me.grdPickList.ClearGridContents("Error loading data", True)
            ' Disabled so nothing can be merged from a grid that failed to load.
            Me.btnMergeNow.Enabled = False
            Me.LoadList_InitSearchControl()
        Else
            Me.btnMergeNow.Enabled = True
        End If

    End Sub

    Private Sub btnMergeNow_Click(sender As Object, e As EventArgs) Handles btnMergeNow.Click

        Dim SelectedGuid As Guid

        Try
            Dim currentRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdPickList.uGrid.ActiveRow

            ' With no active row there is nothing to merge, so the user is prompted and the
            ' delegate is not called.
            If currentRow Is Nothing Then
                DisplayMessage.ShowMessage("Please select a connection group to merge with the current connection group.", MsgBoxStyle.Information, Nothing)
            Else

                ' The cast throws if the GUID cell holds no Guid, and the Catch reports it.
                SelectedGuid = CType(currentRow.Cells("GUID").Value, Guid)
                Me.m_mergeDelegate.Invoke(SelectedGuid)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    ''' <summary>
    ''' A pick list holds no edits, so it never reports unsaved changes.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Delegate Sub MergeConnectionDelegate(ByVal selectedRecord As Guid)
    Private m_mergeDelegate As MergeConnectionDelegate

End Class
