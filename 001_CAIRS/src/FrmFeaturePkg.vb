' Edit form for one feature package, with a General view of the package record and a Features
' child window where the user ticks the features the package includes. The toolbar buttons switch
' between the two views. SaveAll merges the ticks in the child window's CurrentFeatureTable into
' the FeatPkgFeatures table of DataSetInModel, then sends the whole dataset to the model as an
' INSERT or UPDATE. HasChanges, SaveAll and RefreshForm all treat a second MDI child at index 1 as
' that features window and read or replace its tables.
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Public Class FrmFeaturePkg

    Public Sub New(p_callBack As Callback, displayOption As CAIRSMenuForm.CommonFormDisplayOptions, ByVal actionKeyInsertBegin As String, actionKeyInsert As String, actionKeySelect As String, _
        actionKeyUpdate As String,
        Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing, Optional settings As CAIRS.ControlUtilities.UltraToolbar.ToolHelper = Nothing)

        MyBase.New(p_callBack, actionKeyInsertBegin, actionKeyInsert, actionKeySelect, actionKeyUpdate, deleteFunction, GetSettings())


        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' Builds the ribbon group "Configuration" with two state buttons, General and Features. Their
    ''' keys must match the Case labels in ManageCustomActions.
    ''' </summary>
    Private Shared Function GetSettings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim rtn As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Feature Packages", 0)
        rtn.BeginNewGroup()

        rtn.AddStateButtonTool("General", "General", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, Nothing, "StaySelected", False)
        rtn.AddStateButtonTool("Features", "Features", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, Nothing, "StaySelected", False)

        rtn.FinishNewGroup("Configuration", "Configuration", False)
        Return rtn
    End Function

#Region "Private Methods"
    ''' <summary>
    ''' Asks the model for the type of the given switch and reads it back from the "SwitchType"
    ''' entry of the same ModelState. If the transfer throws, the error is shown and the function
    ''' returns Integer's default, 0.
    ''' </summary>
    Private Function GetSwitchType(switchGuid As Guid) As Integer
        Dim ms As New Unique.Utilities.ModelState("Switch.LIST.GetMySwitchType")
        ms.HashTable.Add("GUID", switchGuid)

        Try
            WinController.TransferControl(ms)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Exit Function
        End Try

        ' CInt throws if the model left "SwitchType" unset.
        Return CInt(ms.HashTable("SwitchType"))
    End Function

#End Region

#Region "Overrides"

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' The click arguments are cast to ToolEventArgs to reach the clicked tool.
        Dim theTool As Infragistics.Win.UltraWinToolbars.ToolBase = CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool
        Select Case theTool.Key
            Case "General"
                m_frmDetails.Activate()

            Case "Features"
                ' The Features window is opened only after RecordExistsVerification succeeds.
                If RecordExistsVerification() Then
                    OpenActivateFeatureForm()
                End If

            Case Else
                ' Any tool other than General or Features falls through to the base class handler.
                MyBase.ManageCustomActions(sender, e)
        End Select

        'This is because a new child sheet is opening and you needed to resize it in order for
        '   the form to get updated. And it is added in the ExecuteShowGenericEditFormAction 
        '   method of ExecuteGenericActBase.vb 
        Me.Size = New Size(Me.Width - 1, Me.Height - 1)
        Me.Size = New Size(Me.Width + 1, Me.Height + 1)

    End Sub

#End Region

#Region "Class Specific Methods/Function/Subs"

    ''' <summary>
    ''' Opens or reuses the Features child window for the package's category and switch. Nothing
    ''' happens when DataSetInModel is Nothing.
    ''' </summary>
    Private Sub OpenActivateFeatureForm()

        Dim switchId As Guid

        If Not DataSetInModel Is Nothing Then

            ' The switch is read from the single package row at index 0, so a DBNull value would
            ' make this cast throw.
            switchId = CType(DataSetInModel.Tables(Common.Schema.FeaturePackages.TblName).Rows(0).Item(Common.Schema.FeaturePackages.Fields.SwitchGuid.ToString), Guid)

            ' An empty switch Guid means no switch was chosen, and the feature list depends on it.
            If switchId = Guid.Empty Then
                DisplayMessage.Show("Please select a switch.", My.Resources.Messages.ErrorMessageTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Me.MdiChildren.Length = 2 Then
                Dim childForm As CAIRS.FrmFeatPkgFeats = DirectCast(Me.MdiChildren(1), CAIRS.FrmFeatPkgFeats)
                childForm.Activate(CType(DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Common.Schema.FeaturePackages.Fields.Category.ToString), Integer), switchId)
            Else
                ' The first time through, the child is built from the FeatPkgFeatures table and
                ' loaded with Guid.Empty. Later clicks then take the branch above.
                Dim mychildForm As New CAIRS.FrmFeatPkgFeats(DataSetInModel.Tables("FeatPkgFeatures"), CType(DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Common.Schema.FeaturePackages.Fields.Category.ToString), Integer), switchId)

                mychildForm.MdiParent = Me
                mychildForm.LoadList(Guid.Empty)
                mychildForm.Show()
            End If
        End If

    End Sub

#End Region

#Region "Save"

    ''' <summary>
    ''' Saves without closing, reloads the package, then hands the reloaded FeatPkgFeatures table to
    ''' an open Features window so its ticks match the database.
    ''' </summary>
    Friend Overrides Sub RefreshForm()
        If Me.SaveAll(False) Then       '1. Save current changes
            If m_frmDetails.LoadDetails(Me.GuidFieldValue, m_frmDetails.m_parentSearchGuid) Then    '2. Reload the form

                If Me.MdiChildren.Length > 1 Then
                    Dim formFeats As CAIRS.FrmFeatPkgFeats = DirectCast(Me.MdiChildren(1), CAIRS.FrmFeatPkgFeats)
                    formFeats.SelectedFeatures = DataSetInModel.Tables("FeatPkgFeatures")
                End If

                SaveThenNew_AfterNew(Me.GuidFieldValue)     'This will cause the buttons on the bottom to be disabled if multi-edit is off.
            Else
                DisplayMessage.ShowMessage("Failed to reload data on primary form.", MsgBoxStyle.Information)
            End If
        Else
            DisplayMessage.ShowMessage("Failed to save data.  The data must be saved before refreshing the record.", MsgBoxStyle.Information)   '4. Show error message if save was not successful
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when validation passes and the model transfer succeeds. Every other path
    ''' leaves through Exit Function, which returns False, and any pending changes are kept.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        Dim ms As Unique.Utilities.ModelState = Nothing

        ' Commits any cell still being edited in the grid into its data source before the values
        ' are validated and saved.
        AMC.TheGrid.UpdateData()

        If Not ValidateFeaturePackageValues() Then
            DisplayMessage.ShowMessage("The values of the feature package can not be null.", MsgBoxStyle.Information)
            Exit Function
        End If

        'Set Action Key According to Insert or Update
        If DataSetInModel.Tables("FeaturePackages").Rows(0).RowState = DataRowState.Added Then
            ms = New Unique.Utilities.ModelState("FeaturePackages.INSERT")
            ' A new package gets its GUID here, before the loop below copies it into each new
            ' FeatPkgFeatures row as featurePkgId.
            If CType(DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Schema.FeaturePackages.Fields.GUID.ToString), Guid) = Guid.Empty Then
                DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Schema.FeaturePackages.Fields.GUID.ToString) = Guid.NewGuid
            End If
        Else
            ms = New Unique.Utilities.ModelState("FeaturePackages.UPDATE")
        End If

        ' Reconciles the ticks in the child window with FeatPkgFeatures. A ticked feature with no
        ' matching row gets a new row, and an unticked feature with a matching row has that row
        ' deleted. Column 2 of FeatPkgFeatures is compared with the child row's GUID.
        If Me.MdiChildren.Length > 1 Then
            Dim tempTabel As DataTable = CType(Me.MdiChildren(1), CAIRS.FrmFeatPkgFeats).CurrentFeatureTable
            Dim featurePkgId As Guid = CType(DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Schema.FeaturePackages.Fields.GUID.ToString), Guid)
            For Each dr As DataRow In tempTabel.Rows
                Dim theRows = (From f In DataSetInModel.Tables("FeatPkgFeatures").Select
                Where Unique.Utilities.GuidHelper.ObjectToGuid(f(2)) = Unique.Utilities.GuidHelper.ObjectToGuid(dr("GUID"))
                Select f)
                'The scenarios are:
                '   1. The checkbox is checked from the old list
                '   2. The record needs to be inserted
                '3. The checkbox is not checked.
                '4. The record is already existed in the database and set as delete.
                If CType(dr("Select"), Boolean) Then
                    If theRows.Count = 0 Then
                        Dim tRow As DataRow = DataSetInModel.Tables("FeatPkgFeatures").NewRow
                        ' The new row's columns, by index, are: new row GUID, package GUID, the
                        ' child row's COMPONENT_ID, package category, and the switch type looked
                        ' up by GetSwitchType, which makes one model call per added row.
                        tRow.Item(0) = Guid.NewGuid
                        tRow.Item(1) = featurePkgId
                        tRow.Item(2) = dr(Common.Schema.View.SwitchFeaturesDetailed.Fields.COMPONENT_ID.ToString)
                        tRow.Item(3) = CType(DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Schema.FeaturePackages.Fields.Category.ToString), Integer)
                        tRow.Item(4) = GetSwitchType(CType(DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Schema.FeaturePackages.Fields.SwitchGuid.ToString), Guid))
                        DataSetInModel.Tables("FeatPkgFeatures").Rows.Add(tRow)
                    End If
                Else
                    If theRows.Count > 0 Then
                        ' Only the first matching row is deleted. By DataRow rules an Added row is
                        ' dropped at once, while an existing row is marked Deleted so the model
                        ' can remove it.
                        theRows.First.Delete()
                    End If
                End If
            Next
        End If

        'Send the data to the model to save the data
        ms.HashTable.Add("DataSet", Me.DataSetInModel)

        Try
            WinController.TransferControl(ms)
            ' The change flags are cleared only after the transfer returns without throwing.
            AMC.HasChanges = False

            ' AcceptChanges resets row states and purges Deleted rows, so HasChanges reports False
            ' afterwards and a second save does not resend the same inserts. The child's table is
            ' accepted too, so its ticks count as saved.
            DataSetInModel.AcceptChanges()
            If Me.MdiChildren.Length > 1 Then
                CType(Me.MdiChildren(1), CAIRS.FrmFeatPkgFeats).CurrentFeatureTable.AcceptChanges()
            End If

            ' Notifies the owner, for example the list form's CallBack, so it can refresh.
            m_callBack.Invoke()

            'Refresh (If Close After Save = true)
            If closeAfterSave Then
                Me.Close()
            Else
                ' A just-inserted record is reloaded with ForceLoadSync turned on. The previous
                ' value is then restored so later loads keep their mode.
                If m_frmDetails.IsNewRecord Then
                    Dim originalSyncState As Boolean = m_frmDetails.ForceLoadSync
                    m_frmDetails.ForceLoadSync = True
                    m_frmDetails.LoadDetails(Me.GuidFieldValue, m_frmDetails.m_parentSearchGuid)
                    m_frmDetails.ForceLoadSync = originalSyncState
                    Task.Delay(1000)
                End If
            End If

            Return True

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the dataset exists and the package name is non-empty. A DBNull switch
    ''' or name makes a cast throw; the throw is caught and the result is False. An empty name also
    ''' gives False.
    ''' </summary>
    Private Function ValidateFeaturePackageValues() As Boolean
        Dim returnValue As Boolean = False

        Try
            If Not Me.DataSetInModel Is Nothing Then
                Dim switchId As Guid = CType(DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Schema.FeaturePackages.Fields.SwitchGuid.ToString), Guid)
                Dim pkgName As String = CStr(DataSetInModel.Tables("FeaturePackages").Rows(0).Item(Schema.FeaturePackages.Fields.Feature_Package.ToString))

                If pkgName <> "" Then
                    returnValue = True
                End If
            End If
        Catch ex As Exception
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Only after a successful save does this open a fresh insert form and close this one. A failed
    ''' save leaves the user on this record.
    ''' </summary>
    Protected Overrides Sub SaveThenNew()
        If Me.SaveAll(False) Then
            Dim frm As New FrmFeaturePkg(m_callBack, CAIRSMenuForm.CommonFormDisplayOptions.ShowAll, "FeaturePackages.INSERT.BEGIN", "FeaturePackages.INSERT", "FeaturePackages.SELECT", "FeaturePackages.UPDATE", m_deleteFunction)
            frm.ShowForm(Guid.Empty)
            Me.Close()
        End If
    End Sub

#End Region

#Region "Show Form"

    ''' <summary>
    ''' allowEditParent is always passed to the base as False.
    ''' </summary>
    Protected Overrides Function ShowForm_LoadData(ByVal detailRecordGuid As Guid, ByVal parentRecordGuid As Guid, ByVal parentFieldName As String, Optional ByVal allowEditParent As Boolean = False) As Boolean

        'Note: This function will be called when the end user changes a record from the MDI form.
        Dim loadSuccessful As Boolean = MyBase.ShowForm_LoadData(detailRecordGuid, parentRecordGuid, parentFieldName, False)

        ' While details load asynchronously, this reports success at once and skips the post-load
        ' setup below.
        If Me.m_frmDetails.IsLoadingAsync Then
            Return True
        End If

        If Not loadSuccessful Then
            Return False
        End If
        Me.ShowFormAfterDetailsLoadedSuccessfully()
        'Finally add logic in FrmGenericEditDetails.vb.LoadDetails function after the LoadData
        Return loadSuccessful
    End Function

    ''' <summary>
    ''' Builds the drop-downs for the details grid from DataSetInModel, then marks the General
    ''' button as checked.
    ''' </summary>
    Protected Overrides Sub ShowFormAfterDetailsLoadedSuccessfully()
        MyBase.ShowFormAfterDetailsLoadedSuccessfully()
        'Add form specific actions here.
        Displays.MakeDropDown(Me.DataSetInModel, Me.m_frmDetails.amcDetails.TheGrid)
        ToolBar.UpdateToolCheckedValue("General")
    End Sub

#End Region

#Region "Has Changes"

    ''' <summary>
    ''' Ndm_Has_Changes_Alter_Get
    ''' Description: IMPORTANT: This implementation must change if the grid at the bottom is using a datasource
    '''              other than the DataSetInModel. If the checkbox is used, then the field that identifies it
    '''              must be updated with the value in the DataSetInModel.
    ''' </summary>
    ''' <returns></returns>
    Friend Overrides Function HasChanges() As Boolean
        ' The child window's ticks are compared only when the base class reports no changes. The
        ' loop uses the same matching rule as SaveAll and returns True at the first tick that
        ' SaveAll would turn into an insert or a delete. For example, ticking a feature that has
        ' no FeatPkgFeatures row returns True.
        Dim rtnValue As Boolean = MyBase.HasChanges()
        If rtnValue = False Then
            '2. Check to see if the table that is supporting the grid has changed.

            If Me.MdiChildren.Length > 1 Then
                Dim formFeats As CAIRS.FrmFeatPkgFeats = DirectCast(Me.MdiChildren(1), CAIRS.FrmFeatPkgFeats)

                Dim tempTabel As DataTable = formFeats.CurrentFeatureTable
                For Each dr As DataRow In tempTabel.Rows
                    Dim theRows = (From f In DataSetInModel.Tables("FeatPkgFeatures").Select
                    Where Unique.Utilities.GuidHelper.ObjectToGuid(f(2)) = Unique.Utilities.GuidHelper.ObjectToGuid(dr("GUID"))
                    Select f)

                    'The scenarios are: 1. The checkbox is checked from the old list(Under the else)
                    '                   2. The record needs to be inserted
                    '                   3. The checkbox is not checked.
                    '                   4. The record is already existed in the database and set as delete.
                    If CType(dr("Select"), Boolean) Then
                        If theRows.Count = 0 Then
                            Return True
                        End If
                    Else
                        If theRows.Count > 0 Then
                            Return True
                        End If
                    End If
                Next
            End If
        End If

        Return rtnValue

    End Function

#End Region

End Class
