' Edits a single system GUID setting chosen by key. LoadAsync creates a private instance, which
' requests the current value and drop-down choices asynchronously while a progress form is shown.
' AfterLoad then closes the progress form and opens a WPF editor window. The window's title and
' field label depend on the setting key. When the user clicks update, the chosen value is written
' back synchronously under the same key. The instance stays alive through the callbacks it
' registers, and SettingKey must be set before LoadDataAsync runs.
Imports Unique.CAIRS.Common.Schema.Employee

Public Class SystemGUIDSettingManager
    Private Property SettingKey As String
    Private Property FrmGas As FrmCoreProgressNotification

    ''' <summary>
    ''' The constructor is private, so instances only come from LoadAsync. The progress form is
    ''' created here so LoadDataAsync can show it straight away.
    ''' </summary>
    Private Sub New()
        FrmGas = New FrmCoreProgressNotification()
    End Sub

    ''' <summary>
    ''' This is fire-and-forget: it returns at once, and the editor appears later from AfterLoad.
    ''' </summary>
    Public Shared Sub LoadAsync(ByVal p_settingKey As String)
        Dim sgsm As New SystemGUIDSettingManager
        sgsm.SettingKey = p_settingKey
        sgsm.LoadDataAsync()
    End Sub

    Private Sub LoadDataAsync()
        Dim model As New Unique.Utilities.ModelState("DefaultAccount.SELECT")
        model.HashTable(Unique.CAIRS.Common.Schema.SystemGUIDSetting.Fields.SettingKey.ToString) = SettingKey
        FrmGas.ShowProgress("Loading Default Account Information")
        WinController.TransferControlAsync(model, AddressOf AfterLoad)
    End Sub

    Private Sub AfterLoad(ByVal sender As Object, ByVal modelLoad As Unique.Utilities.ModelState)
        ' On failure, the progress form shows the error and no editor window is opened.
        If modelLoad.Exception IsNot Nothing Then FrmGas.ShowError(modelLoad.Exception, Nothing) : Exit Sub
        Unique.Utilities.ObjectHelper.DisposeExistingObject(FrmGas)
        FrmGas = Nothing
        ' The field label defaults to "Default Account Number" and is replaced only for keys that
        ' are not accounts. For example, "DefaultCallAccount" keeps the account label, while
        ' "DefaultSubscriberSite" becomes "Default Subscriber Site". Unknown keys get a generic
        ' title.
        Dim vm As New Unique.WPFToolKit.FrmGuidSettingEditor.ViewModel
        vm.FieldName = "Default Account Number"
        Select Case SettingKey
            Case "DefaultCallAccount"
                vm.Title = "Select a default account for calls.  During the Update call record data process, if a call record cannot be matched to an account, then the default call account will be used."
            Case "DefaultDiscrepanciesAccount"
                vm.Title = "Select a default account for discrepancies.  After costs are imported from Vendor Invoice detail files, any discrepancy between the invoice and the detail files can be transferred to this account during the billing process.  The default account for discrepancies is also used to manage Funded Programs with negative balances by transferring those charges to this account."
            Case "DefaultOrganizationForWBSImport"
                vm.Title = "Select a default organization for funded program imports.  The default organization will be assigned to any new funded program account association."
                vm.FieldName = "Default Organization"
            Case "DefaultSubscriberProfile"
                vm.Title = "Select a default profile for automatically generated subscribers.  The default profile will be assigned to any new subscriber created through the automatic creation process when the Auto Authorize Subscriber setting is True."
                vm.FieldName = "Default Subscriber Profile"
            Case "DefaultSubscriberSite"
                vm.Title = "Select a default site for automatically generated subscribers.  The default site will be assigned to any new subscriber created through the automatic creation process when the Auto Authorize Subscriber setting is True.  If this value is not set, then the system will randomly load a site to assign, which is acceptable if there is only one site in the database."
                vm.FieldName = "Default Subscriber Site"
            Case "DefaultUserProfile"
                vm.Title = "Select a default profile for automatically generated users.  The default profile will be assigned to any new user created through the automatic creation process when the Auto Authorize User setting is True."
                vm.FieldName = "Default User Profile"
            Case "DefaultCustomerCode"
                vm.Title = "Select a default customer code for dynamic billing.  The default customer code will be assigned to billed assignments if the item type is specified in the Vendor Media Template during the Vendor Invoice Import."
                vm.FieldName = "Default Customer Code"
            Case Else
                vm.Title = "Select a default account."
        End Select
        ' The choices come from "CustomDropDown". The current selection comes from "ReturnValue",
        ' converted to a string to match the editor's value type.
        vm.ItemsSource = modelLoad.HashTable("CustomDropDown")
        vm.CurrentValue = Convert.ToString(modelLoad.HashTable("ReturnValue"))
        Dim earlyBoundWindow As New Unique.WPFToolKit.FrmGuidSettingEditor(vm)
        ' This handler delegate references the manager, which keeps SettingKey available for the
        ' update while the window is open.
        AddHandler earlyBoundWindow.UpdateClicked, AddressOf OnUpdateClicked
        ' The window is placed using helpers that take its own width and height.
        earlyBoundWindow.Left = CAIRS.Main.PositionFormGetLeft(CInt(earlyBoundWindow.Width))
        earlyBoundWindow.Top = CAIRS.Main.PositionFormGetTop(CInt(earlyBoundWindow.Height))
        earlyBoundWindow.Show()
    End Sub

    Private Sub OnUpdateClicked(ByVal sender As Object, ByVal e As Unique.WPFToolKit.FrmGuidSettingEditor.UpdateEventArgs)
        Dim model As New Unique.Utilities.ModelState("DefaultAccount.UPDATE")
        model.HashTable("ReturnValue") = e.Model.CurrentValue
        model.HashTable(Unique.CAIRS.Common.Schema.SystemGUIDSetting.Fields.SettingKey.ToString) = SettingKey
        ' The update runs synchronously. e.Cancel becomes True when the transfer fails, so the
        ' editor can tell the update did not succeed.
        e.Cancel = Not WinController.TransferControl(model)
    End Sub
End Class
