' Lists the system settings whose Category is "EMail" and opens the chosen one for editing.
' Settings builds the menu helper the constructor hands to the base class: its banner, caption,
' images, action keys and displayed column. When the grid initialises, it is filtered to the email
' category, and then password values are replaced with asterisks. Editing a row opens the
' system-settings details form, keyed by the row's name and category. The test button sends a test
' email through the controller and shows the text that comes back.
Imports Unique.Utilities.Menu
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Imports CAIRS.UI.Utilities

Public Class Frm_SettingsEmailSettingsGenMenu

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Shared because it is called in the MyBase.New arguments, where instance members cannot yet
    ''' be used.
    ''' </summary>
    Public Shared Function Settings() As MenuListHelper
        Dim helper As New MenuListHelper(
                    )
        helper.BannerImage = IconHelper.GetIconFromWindows("file.msg", False)
        helper.Caption = "Email Settings"

        'setup. 
        '3 magic numbers: caption (fields), icon and menu image (image list)

        Dim iList As New ImageList()
        iList.TransparentColor = Color.Transparent
        ' This image sits at index 0, which the SelectRecord action uses. The -1 entries refer to
        ' no position in this list.
        iList.Images.Add("select", My.Resources.Images.Field_Customization_16)

        helper.ImageList = iList

        helper.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("SystemSettings.LIST", -1, Nothing)
        helper.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("SystemSettings.SELECT", 0, Nothing)
        helper.ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("SystemSettings.UPDATE", -1, Nothing)
        ' The view shows the setting description column.
        helper.ViewList.Add(SystemSettings.Fields.System_Setting_Description.ToString)
        Return helper
    End Function

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' The name and category cell values of the chosen row are what identify the record
        ' for the details form.
        Dim m_frmSystemSettingsDetails As New Frm_SettingsSystemSettingsDetailsGenMenu(New FrmGenericEditMain.Callback(AddressOf CallBack), DisplayOptionForForm)
        ' The schema instance turns field enums into the grid's column names through Fn.
        Dim settingsSchema As New SystemSettings
        ' The value stored in userid comes from the Setting_Name cell.
        Dim userid As String = row.Cells(settingsSchema.Fn(SystemSettings.Fields.Setting_Name)).Value.ToString
        Dim systemSettingsCode As String = row.Cells(settingsSchema.Fn(SystemSettings.Fields.Category)).Value.ToString

        ' The details form receives the setting name first and the category second, and reports
        ' back through CallBack.
        m_frmSystemSettingsDetails.ShowForm(userid, systemSettingsCode)

    End Sub

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SystemSettings)
    End Function
    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
        Return New CAIRSMenuActionHelper
    End Function

    Protected Overrides Function InitForm_DoInit_InitGrid(listActionKey As String) As Boolean
        ' The list action key names the model state, and the search group travels in its HashTable
        ' under "SearchController_SearchGroup".
        Dim initState As New ModelState(listActionKey)
        Dim items As New List(Of Unique.Utilities.Search.Item)
        ' Restricts the list to settings whose Category equals "EMail", so only email settings
        ' are shown.
        items.Add(New Unique.Utilities.Search.Item(SystemSettings.Fields.Category.ToString, "=", "EMail", DbType.String, "", SimpleSqlFunctionType.None))
        ' An And group with a single item, so only the category equality applies.
        Dim group As New Group(SearchOperator.And, items)
        initState.HashTable.Add("SearchController_SearchGroup", group)
        grdPickList.InitControl(initState, False, True, True)
        ' Masking walks the grid's rows, so it must follow InitControl. Rows that appear later are
        ' not masked by this call.
        MaskTheEamilPassword()
        Return True
    End Function

    Private Sub MaskTheEamilPassword()
        Dim schema As New SystemSettings
        Dim systemSettingsCodeColumn As String = schema.Fn(SystemSettings.Fields.Setting_Name)
        Dim systemSettingsTextColumn As String = schema.Fn(SystemSettings.Fields.Setting_Value)
        Dim e As Infragistics.Win.UltraWinGrid.RowEnumerator = grdPickList.uGrid.Rows.GetEnumerator
        Do While e.MoveNext
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = e.Current
            ' String.Equals is an exact, case-sensitive match on the setting name.
            If row.Cells(systemSettingsCodeColumn).Value.ToString.Equals("User_Password") Then
                If row.Cells(systemSettingsTextColumn).Value.ToString.Length > 0 Then
                    ' Any non-empty value becomes seven asterisks. For example, "abc" and a
                    ' 20-character value both show as "*******", while an empty value stays empty.
                    row.Cells(systemSettingsTextColumn).Value = "*******"
                End If
            End If
        Loop
    End Sub

    Private Sub btnEmailTest_Click(sender As Object, e As EventArgs) Handles btnEmailTest.Click
        Try
            ' Trim makes an entry of only spaces count as empty.
            Dim toAddress As String = Me.ToAddressText.Text.Trim
            If String.IsNullOrEmpty(toAddress) Then
                DisplayMessage.ShowMessage("Please enter a valid to email address.", MsgBoxStyle.OkOnly, Nothing)
            ElseIf StringManip.ValidateEmailAddress(toAddress) Then
                ' The address goes out under "EMailAddress", TransferControl runs the test-send
                ' action, and the reply text is read back from "ReturnValue".
                Dim m_ModelState As New ModelState("SystemSettings.UPDATE.EmailTestSend")
                m_ModelState.HashTable.Add("EMailAddress", toAddress)
                WinController.TransferControl(m_ModelState)
                Dim result As String = CType(m_ModelState.HashTable("ReturnValue"), String)
                DisplayMessage.ShowMessage(result, MsgBoxStyle.OkOnly, Nothing)
            Else
                DisplayMessage.ShowMessage("Please type a valid email address.", MsgBoxStyle.OkOnly, Nothing)
            End If
        Catch ex As Exception
            ' Any exception from validating or sending is shown in an error form owned by this
            ' form.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try


    End Sub

End Class
