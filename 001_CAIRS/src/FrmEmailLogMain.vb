' Main edit form for email log records, which adds a Resend ribbon group to the generic edit form
' and uses FrmEmailAttachmentDetail as its details pane. Clicking Resend saves pending edits,
' hands the displayed table to the EmailLogging resend action through the window controller, and
' then refreshes the form.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Infragistics.Win.UltraWinToolbars


Public Class FrmEmailLogMain
    Inherits FrmGenericEditMain

    Private m_menuItem As Menu.MenuItem

    Private m_selectedCostType As System.Guid

    Private Class CustomKeys
        Public Const ResendEmail As String = "ResendEmail"
    End Class

    Public Sub New(ByVal p_callBack As Callback)
        ' Settings() is evaluated before the base constructor runs and supplies the ribbon layout
        ' to it.
        MyBase.New(p_callBack, New EmailLogging, Settings(), Nothing)

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub New()
        MyBase.New(Nothing, New ActionSetBase, Nothing, Nothing)
        ' Constructor necessary to allow the VB Form Editor to view form.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Shared Function Settings() As ControlUtilities.UltraToolbar.ToolHelper

        Settings = New ControlUtilities.UltraToolbar.ToolHelper("Email Log Detail")
        With Settings
            .BeginNewGroup()
            .AddStateButtonTool(CustomKeys.ResendEmail, "Email", My.Resources.Images.Email_Error_32, RibbonToolSize.Large)
            .FinishNewGroup("Resend", "Resend")
            .ViewDetailsStateToolKey = CustomKeys.ResendEmail
        End With
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ResendEmail
                Dim table As DataTable
                Dim modelState As ModelState
                table = Me.AMC.DisplayTable
                modelState = New ModelState("EmailLogging.SELECT.ResendEmail")

                ' Pending edits are saved before the table is handed over, but the resend goes
                ' ahead whatever SaveAll returns.
                Me.SaveAll(False)
                modelState.HashTable.Add("DataTable", table)
                WinController.TransferControl(modelState, Me, True)
                ' Refreshes so that changes made by the resend appear in the list.
                RefreshForm()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmEmailAttachmentDetail
    End Function


End Class
