' Sets up a ribbon screen for consolidating two number plans, with its save, delete and refresh
' actions hidden. Ribbon clicks go through ManageCustomActions, which opens the plan-selection
' details form or the listings compare form. The details form is created once and keeps the master
' and dissolve plan GUIDs. ShowListings reads those GUIDs, so ShowDetails must have created
' m_frmDetails first, as ShowCustom does. Each listings view builds a new compare form as an MDI
' child of this form.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common

Public Class FrmConsolidateNumberPlansMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Holds the current compare form, which ShowListings disposes and replaces on every call.
    ''' </summary>
    Private m_frmList As FrmGenericEditDetails

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New NumberPlan(), GetSettings(displayOption), deleteFunction)
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Passes an empty ActionSetBase and no callback, settings or delete function, so none of the
    ''' GetSettings ribbon setup applies.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, New ActionSetBase, Nothing, Nothing)
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' The same displayOption value goes both to the ToolHelper constructor and to its
    ''' FormDisplayOptions.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settingsToReturn As New ControlUtilities.UltraToolbar.ToolHelper("Utility", displayOption)
        settingsToReturn.FormDisplayOptions = displayOption

        '---this screen doesn't save/delete
        settingsToReturn.HideDefaultDeleteAction = True
        settingsToReturn.HideDefaultSaveAndCloseAction = True
        settingsToReturn.HideDefaultSaveAndNewAction = True
        settingsToReturn.HideRefreshAction = True

        settingsToReturn.BeginNewGroup()
        settingsToReturn.AddStateButtonTool(CustomKeys.SelectPlans, "Select Plans", My.Resources.Images.dial_plan_32,
                                            Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        settingsToReturn.AddStateButtonTool(CustomKeys.ViewListings, "View Listings", My.Resources.Images.SetManagementAppearances32,
                                            Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        settingsToReturn.FinishNewGroup("Numberd", "Numbers", False)

        settingsToReturn.BeginNewGroup()
        settingsToReturn.AddButtonTool(CustomKeys.RunNow, "Run Now", My.Resources.Images.Go_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)

        settingsToReturn.FinishNewGroup("Consolidate", "Consolidate", False)

        ' Links the details view to the Select Plans state button.
        settingsToReturn.ViewDetailsStateToolKey = CustomKeys.SelectPlans
        Return settingsToReturn
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Keys are compared as strings from CustomKeys, and any unmatched key is passed to the
        ' base handler.
        Select Case e.Tool.Key
            Case CustomKeys.SelectPlans
                ShowDetailsFromRibbon()
            Case CustomKeys.ViewListings
                ShowListings()
            Case CustomKeys.RunNow
                RunNow()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Public Sub ShowCustom()
        Show()
        ' Opens the plan-selection details immediately, passing False for savePreference.
        ShowDetails(False)
    End Sub

    Protected Overloads Overrides Sub ShowDetails(ByVal savePreference As Boolean)
        ' The details form is built only on the first call and reused afterwards, so plan
        ' selections survive later calls. It starts loaded with Guid.Empty.
        If m_frmDetails Is Nothing Then
            Dim pActionSet As New ControlUtilities.Generic.UniqueActionSet("NumberPlan.LIST", Nothing, Nothing, Nothing, Nothing, "Number Plans")
            m_frmDetails = New FrmConsolidateNumberPlansDetails(pActionSet, Nothing)
            m_frmDetails.LoadDetails(Guid.Empty)
        End If
        MyBase.ShowDetails(savePreference)
    End Sub

    Private Sub ShowListings()
        Dim l_detailActionSet = New ControlUtilities.Generic.UniqueActionSet("NumberPlanListing.LIST", Nothing, Nothing, Nothing, Nothing, "Number Plan Listings")
        Dim l_frmDetails = (DirectCast(m_frmDetails, FrmConsolidateNumberPlansDetails))
        ' Both GUIDs are required. If only the master plan is chosen, DissolveGUID is still
        ' Guid.Empty, so the message is shown and no compare form is built.
        If l_frmDetails.MasterGUID = Guid.Empty OrElse l_frmDetails.DissolveGUID = Guid.Empty Then
            MsgBox("Both number plans to consolidate must be selected before viewing.")
            Exit Sub
        End If

        ' A new compare form is built on every call, so the listings reflect the plans selected at
        ' that moment. The previous one is disposed first.
        If m_frmList IsNot Nothing Then m_frmList.Dispose()
        m_frmList = New FrmConsolidateNumberPlansCompare(l_detailActionSet, Nothing)

        m_frmList.LoadDetails(l_frmDetails.MasterGUID, l_frmDetails.DissolveGUID)
        m_frmList.FormDisplayOption = Me.FormDisplayOption

        ' The compare form opens as an MDI child of this form.
        m_frmList.MdiParent = Me

        ShowSubForm(m_frmList)
        ShowDetails_HighlightDefaultTool()
    End Sub

    Private Sub RunNow()

    End Sub

    ''' <summary>
    ''' Always reports no pending changes, whatever plans are selected.
    ''' </summary>
    Friend Overrides Function HasChanges() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' These keys are used both to create the ribbon tools and to match clicks in
    ''' ManageCustomActions, so a renamed value must match in both places.
    ''' </summary>
    Private Class CustomKeys
        Public Const SelectPlans = "SelectPlans"
        Public Const ViewListings = "ViewListings"
        Public Const RunNow = "RunNow"
    End Class

End Class
