' Lists Digits To Add records and drives adding, editing and deleting them. GetSettings builds the
' menu definition, including an image list whose order sets the indexes SetAction uses, and
' CreateNewEditForm supplies FrmDigitsToAddMain as the editor. DoAction sends the two fixed action
' keys to record creation and deletion, and sends other keys to matching custom action groups or
' to custom key handling. The selection handlers enable Delete for exactly one selected data row
' and disable it when no data row is selected.
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports UtilitiesFunctions = Unique.Utilities.Functions
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid.RowFilterMode

Imports vb = Microsoft.VisualBasic
Public Class FrmDigitsToAddMenu

#Region " Define Our Constants "
    ''' <summary>
    ''' These are indexes into the image list built in GetSettings: 0 is the "add" image and 1 the
    ''' "delete" image, in the order they are added.
    ''' </summary>
    Const ADD_RATE_GROUP_IMAGE_INDEX As Integer = 0
    Const DELETE_RATE_GROUP_IMAGE_INDEX As Integer = 1
#End Region

#Region "New CAIRS Menu Form Setup"


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    Public Shared Function GetSettings() As MenuListHelper
        ' The menu definition is built around the UCE_DigitsToAdd action class, the same one
        ' RelatedActions uses for security.
        Dim m_Settings As New MenuListHelper(New Common.Actions.UCE_DigitsToAdd)
        m_Settings.BannerImage = My.Resources.Images.UCE_DigitsToAdd_32
        m_Settings.Caption = "Digits to Add"
        Dim MyImageLst As New ImageList
        MyImageLst.TransparentColor = Color.Transparent

        MyImageLst.Images.Add("add", My.Resources.Images.UCE_DigitsToAddAdd_16)
        MyImageLst.Images.Add("delete", My.Resources.Images.UCE_DigitsToAddDelete_16)

        m_Settings.ImageList = MyImageLst
        Return m_Settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' True is passed for limitByDisplayOption, and the menu's CallBack and ExecuteDeleteRecord
        ' are passed on to the edit form.
        Dim form As New FrmDigitsToAddMain(AddressOf Me.CallBack, Me.DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord, True)
        Return form
    End Function

    Public Overrides Sub SetDefaultActions()
        ' These captions are also the action keys DoAction matches, so the two must stay
        ' identical.
        SetAction("Add Digits to Add", True, ADD_RATE_GROUP_IMAGE_INDEX)
        SetAction("Delete Digits to Add", True, DELETE_RATE_GROUP_IMAGE_INDEX)

    End Sub

    Public Overrides Sub DoAction(ByVal actionKey As String)
        Dim m_DoManageCustomActionKey As Boolean
        Select Case actionKey
            Case "Add Digits to Add"
                CreateNewRecord()
            Case "Delete Digits to Add"
                DeleteSelectedRecord()

            Case Else
                'check for and process a custom action first..
                If m_Settings.ActionItems.CustomActionGroups.Count > 0 Then
                    ' Each group whose PrimaryActionKey equals the key is processed, so duplicate
                    ' keys run more than one group.
                    For Each group As CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup In m_Settings.ActionItems.CustomActionGroups
                        If actionKey = group.Group.PrimaryActionKey Then
                            m_DoManageCustomActionKey = True
                            'Do the Process to create this custome report
                            DoAction_ProcessActionGroup(group.Group)
                        End If
                    Next
                End If
                ' Custom key handling is used only when no group matched. For example, a key with
                ' no matching group goes straight to DoAction_ManageCustomActionKey.
                If Not m_DoManageCustomActionKey Then
                    DoAction_ManageCustomActionKey(actionKey)
                End If
        End Select
    End Sub

    Protected Overrides Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)
        Dim oRowsCollection As Infragistics.Win.UltraWinGrid.SelectedRowsCollection = Me.grdPickList.UltraGrid.Selected.Rows
        ' Only the first selected row is tested for being a data row.
        If oRowsCollection.Count > 0 AndAlso oRowsCollection(0).IsDataRow Then
            RowsSelectedEvent_HasSelectedRows(sender, e, Me.grdPickList.UltraGrid.Selected.Rows)
        Else
            RowsSelectedEvent_NoRowsSelected(sender, e)
        End If
        ' Actions and views are refreshed after either branch.
        SetActionsAndViews(DisplayEditOption:=False)

    End Sub

    Protected Overrides Sub RowsSelectedEvent_HasSelectedRows(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs, ByVal selectedRows As Infragistics.Win.UltraWinGrid.SelectedRowsCollection)
        ' With more than one row selected nothing changes here, so Delete keeps its previous
        ' state.
        If selectedRows.Count = 1 Then
            If Not Me.HideAdvancedOptions Then
                ' Delete is toggled only when advanced options are shown and the menu defines a
                ' Delete action.
                If m_Settings.ActionItems.Delete IsNot Nothing Then
                    SetAction("Delete Digits to Add", True, DELETE_RATE_GROUP_IMAGE_INDEX)
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub RowsSelectedEvent_NoRowsSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)
        If Not Me.HideAdvancedOptions Then
            If m_Settings.ActionItems.Delete IsNot Nothing Then
                ' With no data row selected, Delete is turned off under the same conditions that
                ' allow turning it on.
                SetAction("Delete Digits to Add", False, DELETE_RATE_GROUP_IMAGE_INDEX)
            End If
        End If
    End Sub
#End Region
#Region "Related Action Info"
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim ourGroup As Unique.Utilities.Menu.IActionSecurityGroup
        ourGroup = New Common.Actions.ActionSecurityGroup(New Common.Actions.UCE_DigitsToAdd)
        Return ourGroup
    End Function

#End Region
End Class
