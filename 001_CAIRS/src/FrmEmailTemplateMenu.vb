' Builds the menu list form for email templates and routes edits of existing rows through a
' dedicated editor. GetSettings gives the base form its action, banner image and caption. Editing
' a grid row copies its cells into an editor view model and shows the editor without blocking. The
' editor's UpdateClicked event comes back to OnUpdateClicked, which sends a one-item update list
' through WinController and reloads the grid only when the transfer succeeds.
Imports Unique.CAIRS
Imports Unique.WPFToolKit.WPFForm
Imports Unique.DTO.Table.EmailTemplate
Imports Unique.CAIRS.UI

Public Class FrmEmailTemplateMenu

    ''' <summary>
    ''' Shared because it is evaluated as an argument to MyBase.New, before the instance exists, so
    ''' it cannot use instance members.
    ''' </summary>
    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim MenuListHelper1 As CAIRSMenuListForm.MenuListHelper

        MenuListHelper1 = New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.EmailTemplate)
        MenuListHelper1.BannerImage = My.Resources.Images.Email_Setting_24
        MenuListHelper1.Caption = "Email Template"
        Dim ImageList1 As New ImageList
        ImageList1.TransparentColor = Color.Transparent
        MenuListHelper1.ImageList = ImageList1

        Return MenuListHelper1
    End Function

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)
        InitializeComponent()
    End Sub

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim EmailTemplate As New Common.Schema.EmailTemplate
        Dim ViewModel As New FrmEmailTemplateEditor.ViewModel
        ' Each cell is found by the column name that fn returns for a schema field, then converted
        ' by a helper before it reaches the view model.
        ViewModel.GUID = Utilities.GuidHelper.ObjectToGuid(row.Cells(EmailTemplate.fn(Common.Schema.EmailTemplate.Fields.GUID)).Value)
        ViewModel.Body = Utilities.StringManip.ObjectToString(row.Cells(EmailTemplate.fn(Common.Schema.EmailTemplate.Fields.Body)).Value)
        ViewModel.Subject = Utilities.StringManip.ObjectToString(row.Cells(EmailTemplate.fn(Common.Schema.EmailTemplate.Fields.Subject)).Value)
        ViewModel.EventID = Utilities.StringManip.ObjectToString(row.Cells(EmailTemplate.fn(Common.Schema.EmailTemplate.Fields.Event)).Value)
        ' The title is derived from the event ID, so an event ID of "Signup" gives "Email
        ' Notification Template: Signup".
        ViewModel.EventName = "Email Notification Template: " & ViewModel.EventID
        ViewModel.IsEnabled = Utilities.ConvHelper.TryBoolean(row.Cells(EmailTemplate.fn(Common.Schema.EmailTemplate.Fields.Enabled)).Value, True)

        ' The variables travel as one string and are parsed by the view model; they are shown in
        ' the editor but are not part of the update sent back.
        Dim Variables As String = Utilities.StringManip.ObjectToString(row.Cells(EmailTemplate.fn(Common.Schema.EmailTemplate.Fields.Variables)).Value)
        ViewModel.SetVariablesFromString(Variables)

        Dim Form As New FrmEmailTemplateEditor(ViewModel)
        ' The editor only raises this event; saving happens in OnUpdateClicked on this form.
        AddHandler Form.UpdateClicked, AddressOf Me.OnUpdateClicked
        Form.Left = Main.PositionFormGetLeft(Form.Width)
        Form.Top = Main.PositionFormGetTop(Form.Height)
        Form.Show()
    End Sub

    Private Sub OnUpdateClicked(sender As Object, e As FrmEmailTemplateEditor.UpdateEventArgs)
        Dim modelState1 As New Utilities.ModelState("EmailTemplate.UPDATE")
        Dim DTOUpdate As New DTOUpdate
        DTOUpdate.GUID = e.Model.GUID
        DTOUpdate.Subject = e.Model.Subject
        DTOUpdate.Body = e.Model.Body
        DTOUpdate.Enabled = e.Model.IsEnabled

        Dim UpdateList As New List(Of DTOUpdate)
        UpdateList.Add(DTOUpdate)
        modelState1.HashTable.Item("DTOList") = UpdateList
        ' A False result from TransferControl sets Cancel on the editor's own event args, so the
        ' editor learns the save failed, and the grid is reloaded only when it worked.
        e.Cancel = Not (WinController.TransferControl(modelState1, Nothing, True))

        If (Not e.Cancel) Then
            LoadData()
        End If
    End Sub

    ''' <summary>
    ''' New templates use the generic edit form with CallBack, not the custom editor used for
    ''' existing rows.
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmGenericEditMain(AddressOf CallBack, New Unique.CAIRS.Common.Actions.EmailTemplate, New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Email Template", 0), Nothing)
    End Function

    Public Shared Function RelatedActions() As Utilities.Menu.IActionSecurityGroup
        Dim ActionSecurityGroup As New Common.Actions.ActionSecurityGroup(New Common.Actions.EmailTemplate)
        ActionSecurityGroup.AddActionClass(New Unique.CAIRS.Common.Actions.EmailTemplate, "Dropdown Management")
        Return ActionSecurityGroup
    End Function

End Class
