Public Class Frm_TrainingLinksGlobalManagementMain
    Inherits FrmGenericListMain

    ''' <summary>
    ''' Used both as the toolbar title and as the settings key.
    ''' </summary>
    Private Const TrainingLinksGlobalManagement As String = "Training Links Global Management"

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback)
        ' GetSettings and GetActionSet are Shared because instance members can't be used before
        ' MyBase.New returns.
        MyBase.New(p_callBack, GetSettings, GetActionSet)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub New()
        MyBase.New(Nothing, Nothing)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private m_Frm_TrainingLinksGlobalManagementDetails As Frm_TrainingLinksGlobalManagementDetails

#Region "FrmGenericListMain overrides"

    ''' <summary>
    ''' Must override for the form builder to know what type of form this is
    ''' </summary>
    Protected Overrides Function CreateListForm(ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As FrmGenericListDetails
        ' Kept so SaveAll can reach the details form. SaveAll must not run before this has been
        ' called.
        m_Frm_TrainingLinksGlobalManagementDetails = New Frm_TrainingLinksGlobalManagementDetails(p_actionSet)

        Return m_Frm_TrainingLinksGlobalManagementDetails
    End Function

    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim Settings As New ControlUtilities.UltraToolbar.ToolHelper(TrainingLinksGlobalManagement, 0)
        ' Rows are removed by editing the grid and saving the file, not through the toolbar
        ' delete.
        Settings.HideDefaultDeleteAction = True
        Settings.HideDefaultSaveAndNewAction = True

        Return Settings
    End Function

    ''' <summary>
    ''' Allow users with sysadmin.list to be able to read the menus for this form
    ''' </summary>
    Private Shared Function GetActionSet() As ControlUtilities.Generic.UniqueActionSet

        'Pass in the listActionKey and updateActionKey at the least.  If you want to set 
        ' any custom keys, then enter those as well
        Dim actionSet As New ControlUtilities.Generic.UniqueActionSet("sysadmin.list",
                                                                      "sysadmin.update",
                                                                      Nothing, Nothing, Nothing,
                                                                      "Bulk help update")

        Return actionSet
    End Function
#End Region

#Region "FrmGenericEditMain overrides"

    Protected Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        If m_Frm_TrainingLinksGlobalManagementDetails.SaveData Then
            SaveAll_CallbackAfterSave()                 'make sure to add this inorder to get the save button to be enabled until valid data is entered
            ' The form closes only after a successful save. On failure it stays open with the
            ' edits intact.
            If closeAfterSave Then
                Me.Close()
            End If
            Return True
        End If
        Return False

    End Function

#End Region

End Class
