' Shows the editable DSN directory list, with a ribbon group that opens the country, region and
' state pick lists. The base constructor gets the toolbar settings and the action set from shared
' functions that run before the form exists. Building the action set also stores the shared action
' that later supplies field names. When the list form is created, it hands over its tree
' controller. Holding both in WithEvents fields is what lets the new-row handler fill in Boolean
' defaults.
Option Strict On
Option Explicit On 
Imports Unique.CAIRS.Wpf.Management
Imports System.ComponentModel
Imports CAIRS.ControlUtilities.FormHelper
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Actions.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities.Menu
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.ControlUtilities.Generic

Public Class FrmDSNListMain
    Inherits FrmGenericListMain

#Region "Private Members"
    WithEvents m_frmListDetails As FrmGenericListDetails
    WithEvents m_treeDetails As UniqueGridTreeController
    ''' <summary>
    ''' Shared by all instances and replaced each time GetActionSet runs, so the new-row handler
    ''' reads the action of the most recently constructed form.
    ''' </summary>
    Private Shared m_action As Unique.CAIRS.Common.Actions.OperatorDSN

    ''' <summary>
    ''' Tool keys used both by GetSettings, which registers the buttons, and by ManageCustomActions,
    ''' which matches clicks; a key changed in only one place leaves its button unhandled.
    ''' </summary>
    Private Class CustomKeys
        Public Const ManageLists As String = "ManageLists"
        Public Const ManageCountryList As String = "ManageCountryList"
        Public Const ManageRegionList As String = "ManageRegionList"
        Public Const ManageStateList As String = "ManageStateList"
    End Class
#End Region
#Region "Constructor"

    Public Sub New(p_callBack As FrmGenericEditMain.Callback)

        ' GetSettings and GetActionSet are evaluated here, before the base constructor runs, so
        ' m_action is already set when any instance code runs.
        MyBase.New(p_callBack, GetSettings, GetActionSet)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Private, so only this class can build the form this way, passing Nothing for both arguments
    ''' of the two-argument base constructor.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' This is called from base class which is why it is shared.
    ''' </summary>
    Private Shared Function GetActionSet() As UniqueActionSet
        m_action = New Unique.CAIRS.Common.Actions.OperatorDSN
        Dim r As New UniqueActionSet(m_action, "DSN Directory")
        r.ListActionKey = "OperatorDSN.LIST.Editable"
        Return r
    End Function
#End Region

    Private Shared Function GetSettings() As ToolHelper

        Dim tools As ToolHelper = New ToolHelper("DSN Directory")
        tools.BeginNewGroup()
        tools.AddStateButtonTool(CustomKeys.ManageCountryList, "Country", My.Resources.Images.Global_Changes_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        tools.AddStateButtonTool(CustomKeys.ManageRegionList, "Region", My.Resources.Images.Global_Changes_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        tools.AddStateButtonTool(CustomKeys.ManageStateList, "State", My.Resources.Images.Global_Changes_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        ' Closes the group under the ManageLists key; the three buttons share one image and are
        ' large ribbon tools.
        tools.FinishNewGroup(CustomKeys.ManageLists, "Manage Lists", False)

        Return tools


    End Function
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Each pick-list click builds a new action object, so every editor starts from fresh
        ' action state; unmatched keys reach the base so its standard tools keep working.
        Select Case e.Tool.Key

            Case CustomKeys.ManageCountryList
                ShowPickListEditor(New Unique.CAIRS.Common.Actions.OperatorCountry, "Country List")
            Case CustomKeys.ManageRegionList
                ShowPickListEditor(New Unique.CAIRS.Common.Actions.OperatorRegion, "Region List")
            Case CustomKeys.ManageStateList
                ShowPickListEditor(New Unique.CAIRS.Common.Actions.OperatorState, "State List")
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub
    ''' <summary>
    ''' Opens a separate generic list form for one pick-list table; its ToolHelper has only the
    ''' caption, so that form gets no custom tool group.
    ''' </summary>
    Private Sub ShowPickListEditor(actionClass As Unique.CoreBase.ActionBase.IActionBasic, caption As String)
        Dim actionSet As UniqueActionSet = New UniqueActionSet(actionClass, caption)
        Dim tools As ToolHelper = New ToolHelper(caption)
        Dim frmListMain As FrmGenericListMain = New FrmGenericListMain(tools, actionSet)
        frmListMain.ShowForm()
    End Sub

    Protected Overrides Function CreateListForm(ByVal m_actionSet As UniqueActionSet) As FrmGenericListDetails

        ' Storing the created form in the WithEvents field is what attaches the
        ' TreeControllerCreated handler below.
        m_frmListDetails = MyBase.CreateListForm(m_actionSet)
        Return m_frmListDetails

    End Function

    Private Sub m_frmListDetails_TreeControllerCreated(ByVal treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController) Handles m_frmListDetails.TreeControllerCreated
        ' Assigning a WithEvents field detaches its handlers from any earlier controller and
        ' attaches AfterRowAdded to this one.
        m_treeDetails = treeController
    End Sub

    ''' <summary>
    ''' A new grid row gets False for Is 4 Wire and Protected Record and True for Publish Listing, the
    ''' listing's three required Booleans; Publish Listing is the default that FrmDSNMain sets on new records.
    ''' </summary>
    Private Sub m_treeDetails_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeDetails.AfterRowAdded
        ' Field names come from the shared action's insert/update schema, so this handler depends
        ' on GetActionSet having run during construction.
        Dim fnIs4Wire As String = m_action.DisplayInsertUpdate.SchemaRef.Fn(Unique.CAIRS.Common.Schema.OperatorDSN.Fields.Is_4_Wire)
        Dim fnProtectedRecord As String = m_action.DisplayInsertUpdate.SchemaRef.Fn(Unique.CAIRS.Common.Schema.OperatorDSN.Fields.Protected_Record)
        Dim fnPublishListing As String = m_action.DisplayInsertUpdate.SchemaRef.Fn(Unique.CAIRS.Common.Schema.OperatorDSN.Fields.Publish_Listing)


        e.rowManagerForNewRow.UpdateFieldIfFound(fnIs4Wire, False)
        e.rowManagerForNewRow.UpdateFieldIfFound(fnProtectedRecord, False)
        e.rowManagerForNewRow.UpdateFieldIfFound(fnPublishListing, True)


    End Sub
End Class
