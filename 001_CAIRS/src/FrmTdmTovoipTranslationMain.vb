' Hosts the ribbon-driven edit window for TDM to VoIP translation tables. GetSettings builds a
' "General" popup holding an "Import Spreadsheet" tool, and the base form raises tool clicks into
' ManageCustomActions. That method routes each click by key, either showing the details form
' docked to fill or asking it to import a spreadsheet. The details form comes from
' CreateDetailsForm and is reached through the inherited m_frmDetails field.
Imports System.Drawing
Imports Unique.DTO.Table.Switch
Imports CAIRS.UI.Utilities
Imports Unique.CoreBase.ActionBase
Imports CAIRS.ControlUtilities.UltraToolbar

Public Class FrmTdmToVoipTranslationMain
    Inherits FrmGenericEditMain
    ''' <summary>
    ''' ManageCustomActions matches clicks against these keys, so they must equal the keys
    ''' registered in GetSettings.
    ''' </summary>
    Public Const VIEWDETAILS As String = "ViewDetails"
    Public Const IMPORTSPREADSHEET As String = "ImportSpreadsheet"

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        ' The base receives a new TdmToVoipTranslation action and the ribbon tools built by
        ' GetSettings, which runs before InitializeComponent.
        MyBase.New(p_callBack, CType(New Unique.CAIRS.Common.Actions.TdmToVoipTranslation(), IActionBasic), GetSettings(displayOption), Nothing)
        Me.InitializeComponent()
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long, _
                                 Optional ByVal switchType As SwitchType = Unique.DTO.Table.Switch.SwitchType.Unknown _
                                 ) As ToolHelper

        Dim thisTool As New ToolHelper("Import", displayOption)
        Dim importImage As Bitmap = IconHelper.GetIconFromWindows("file.xls", False)

        thisTool.FormDisplayOptions = displayOption

        thisTool.BeginNewGroup()

        Dim generalGroup As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        ' The popup reuses the VIEWDETAILS key, so clicking it is routed to ShowGeneralDetails.
        generalGroup = thisTool.AddPopupMenuTool(VIEWDETAILS, "General", My.Resources.Images.Data_Sync_Center_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Default)

        thisTool.AddToolToPopupMenu(generalGroup, IMPORTSPREADSHEET, "Import Spreadsheet", importImage, Nothing)
        thisTool.FinishNewGroup("Show", "Show", False)

        Return thisTool
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim key As String = e.Tool.Key

        ' Keys not listed fall to the empty Case Else and are ignored.
        Select Case key
            Case VIEWDETAILS
                ShowGeneralDetails()

            Case IMPORTSPREADSHEET
                DoImport()

            Case Else
        End Select

    End Sub

    Private Sub DoImport()
        ' The cast depends on CreateDetailsForm having produced this type; if m_frmDetails is
        ' Nothing, the next call throws NullReferenceException.
        Dim frm As FrmTdmToVoipTranslationDetails = CType(Me.m_frmDetails, FrmTdmToVoipTranslationDetails)
        frm.DoImportFromSpreadsheet()
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmTdmToVoipTranslationDetails()
    End Function

    Private Sub ShowGeneralDetails()
        ShowDetailsFromRibbon()
        ' Filling the host happens after ShowDetailsFromRibbon, so a form shown with another dock
        ' style ends up filling.
        If Me.m_frmDetails.Dock <> DockStyle.Fill Then
            Me.m_frmDetails.Dock = DockStyle.Fill
        End If
    End Sub


    Friend Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean

        Return MyBase.SaveAll(closeAfterSave)

    End Function
End Class
