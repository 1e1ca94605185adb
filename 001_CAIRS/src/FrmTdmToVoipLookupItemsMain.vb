' Provides the edit window for TDM-to-VoIP lookup items by adding a "Show" ribbon group to the
' generic edit form. GetSettings builds the toolbar and passes it to the base constructor. Clicks
' on its tools come back through ManageCustomActions, matched by the key constants below. One
' button docks the base details form, and the other opens a lookup sub-form for the grid's first
' row, which is created once and kept in a field. SaveAll saves the details form before the lookup
' sub-form and then runs the callback.
Option Explicit On
Imports Unique.CAIRS.Common
Public Class FrmTdmToVoipLookupItemsMain
    Inherits FrmGenericEditMain

#Region " Local Constants "

    ''' <summary>
    ''' Tool keys shared by GetSettings and ManageCustomActions, so both must use the same values; a
    ''' key that matches neither case does nothing in this form.
    ''' </summary>
    Public Const VIEWDETAILS As String = "ViewDetails"
    Public Const IMPORTSPREADSHEET As String = "ImportSpreadsheet"

#End Region

#Region " Private Members "

    ''' <summary>
    ''' Created on the first lookup-table click and reused afterwards, so its data is loaded only
    ''' once for each instance of this form.
    ''' </summary>
    Private m_FrmLookup As CAIRS.FrmTdmToVoipLookupItemsDetails

#End Region

#Region " Constructor "

    Sub New(
            ByVal p_callBack As FrmGenericEditMain.Callback,
            ByVal displayOption As Long,
            ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New(p_callBack,
                   New Unique.CAIRS.Common.Actions.TdmToVoipLookupItems,
                   GetSettings(displayOption),
                   deleteFunction)


        '
        'This call is required by the Windows Form Designer.
        '
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New call, before instance members can be
    ''' used; it returns the toolbar description the base form receives.
    ''' </summary>
    Private Shared Function GetSettings(displayOption As Long, Optional switchType As Unique.DTO.Table.Switch.SwitchType = Nothing) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim toolHelper As CAIRS.ControlUtilities.UltraToolbar.ToolHelper = New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Import", displayOption)
        Dim importSpreadsheetIcon As Global.System.Drawing.Bitmap = Global.CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.xls", False)

        toolHelper.FormDisplayOptions = displayOption

        toolHelper.BeginNewGroup()
        toolHelper.AddStateButtonTool(VIEWDETAILS, "General", My.Resources.Images.Data_Sync_Center_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        toolHelper.AddButtonTool(IMPORTSPREADSHEET, "Lookup Table", importSpreadsheetIcon, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        toolHelper.FinishNewGroup("Show", "Show", False)

        Return toolHelper
    End Function

#End Region

#Region " Private Methods "

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case VIEWDETAILS : ShowGeneralDetails()
            Case IMPORTSPREADSHEET : ShowSpreadSheetData()
        End Select
    End Sub

    Private Sub ShowGeneralDetails()
        ShowDetailsFromRibbon()

        If Me.m_frmDetails.Dock <> Windows.Forms.DockStyle.Fill Then
            Me.m_frmDetails.Dock = Windows.Forms.DockStyle.Fill
        End If
    End Sub

    Private Sub ShowSpreadSheetData()
        ' Both values come from the first grid row: its GUID selects which lookup items to load,
        ' and its second cell supplies the text passed to the sub-form.
        Dim guidItemName As Object = Me.AMC.TheGrid.Rows(0).Cells(Schema.TDMToVoipAssociationMain.Fields.GUID.ToString).Value
        Dim strItemName As Object = Me.AMC.TheGrid.Rows(0).Cells(1).Value

        If m_FrmLookup Is Nothing Then
            m_FrmLookup = New FrmTdmToVoipLookupItemsDetails("TdmToVoipLookupItems.LIST.GetLookupItemsByGuid", m_deleteFunction, strItemName.ToString, True)
            m_FrmLookup.LoadDetails(Utilities.GuidHelper.ObjectToGuid(guidItemName))
        End If
        With m_FrmLookup
            .FormDisplayOption = Me.FormDisplayOption
            .MdiParent = Me
        End With

        ShowSubForm(m_FrmLookup)
        ResizeForm()
    End Sub

    Private Sub ResizeForm()
        ' Switching to Normal and back to Maximized makes the window apply its maximized layout
        ' again after the sub-form is shown; a window that is not maximized is left unchanged.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        ' The details form is saved first; if that save returns False, the method returns False
        ' without saving the lookup sub-form, calling the callback or closing.
        If Me.m_frmDetails.HasChanges Then
            If Me.m_frmDetails.SaveDetails(True, True) = False Then Return False
        End If

        If Me.m_FrmLookup IsNot Nothing Then
            If Me.m_FrmLookup.HasChanges Then
                Me.m_FrmLookup.SaveDetails(True, True)
            End If
        End If

        InitCallBack()

        If closeAfterSave Then Me.Close()
        Return True

    End Function

#End Region


End Class
