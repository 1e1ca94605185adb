' Provides the main window for editing a subscriber record. It builds the subscriber ribbon and
' routes its tool clicks to account, set-device, work-order and password actions. After the
' details form loads, post-load steps run in a fixed order: they copy in work-order data, refresh
' the password button and default new records to the Official account type. Password creation
' stores the chosen clear text in m_newPassword, which ResetPassword then encrypts into the
' subscriber row. SaveAll ensures a password exists, saves the details form and raises
' AfterSaveCompleted. Account changes and set-device changes go through ModelState requests sent
' with WinController.TransferControl.
Imports Unique.CAIRS.Common.Schema
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.WorkOrders
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports UniqueWPF = Unique.CAIRS.WPF
Imports Unique.Framework
Imports Unique.Utilities.TypeHelpers

Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.MessageBox
Imports Unique
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CoreBase

Public Class FrmSubscriberMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Declared WithEvents so that NewAccount can handle this form's NewAccount event. ShowAccount
    ''' reuses the form unless it is Nothing or disposed, and CreateAccount always rebuilds it.
    ''' </summary>
    Private WithEvents m_frmBillingAccount As FrmBillingAccountMain
#Region " Private Constants, Variables, and Objects "

    Private m_JobDescList As DataSet

    Private m_tmpGUID As System.Guid
    Private m_displayOption As Long
    ''' <summary>
    ''' Clear-text password chosen by CreatePassword and read by ResetPassword. It keeps its value
    ''' between calls, so a later reset reuses the last choice unless CreatePassword replaces it.
    ''' </summary>
    Private m_newPassword As String = String.Empty
    ''' <summary>
    ''' Schema helper used only to resolve field names (Fn) of the subscriber/billing-account view.
    ''' </summary>
    Private m_vwSubMain As New Schema.View.SubscriberBillingAccountView
    Private m_fldAuthType As String
    ''' <summary>
    ''' Authentication mode that the password actions test. GetPrePasswordStuff sets it to APIBase
    ''' each time it runs.
    ''' </summary>
    Private m_authType As New SubscriberMain.AuthenticationType

    ''' <summary>Raised after a save of the subscriber went through; carries the subscriber's GUID.</summary>
    Public Event AfterSaveCompleted As EventHandler(Of AfterSaveCompletedEventArgs)

    ''' <summary>
    ''' Sends the GUID of the record in the main form. SaveAll calls this only after the details
    ''' save has succeeded.
    ''' </summary>
    Protected Sub OnAfterSaveCompleted()
        RaiseEvent AfterSaveCompleted(Me, New AfterSaveCompletedEventArgs(GuidFieldValue))
    End Sub
    Private m_username As String
    ''' <summary>
    ''' Display data set cached by GetPrePasswordStuff. DefaultSubscribertoOfficial,
    ''' EnsureSubscriberHasPassword and CreatePassword read its tables, so
    ''' PasswordButtonEnableOrDisable must have run before they do.
    ''' </summary>
    Private m_dsDisplay As DataSet
    ''' <summary>
    ''' Shared, so once the comment-length warning has been shown it stays suppressed for every
    ''' instance until the process ends.
    ''' </summary>
    Private Shared m_alreadyShowedCommentLengthError As Boolean
#End Region

    ''' <summary>
    ''' Passes the Subscribers action set and the ribbon from GetSettings to the generic edit base
    ''' before the designer controls are created.
    ''' </summary>
    Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Actions.Subscribers, GetSettings, deleteFunction)
        InitializeComponent()
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The details pane is a frmSubscriberEquipServiceDetails. The FrmDetails property relies
        ' on this when it returns m_frmDetails as that type.
        Return New frmSubscriberEquipServiceDetails(m_deleteFunction)
    End Function

    Const msg_NoAcctForOfficalSubscriber As String = "Official Subscribers cannot be directly associated " &
        "to accounts. Instead, official subcribers are assigned as a member of a TCO Group. " &
        "The TCO is associated to an account by first associating organizations to accounts " &
        "from either the account or the organzation record, and then associating that TCO to " &
        "the related organization from the organization record."

#Region " Overridden Methods "
    ''' <summary>
    ''' When the details form is still loading asynchronously, this returns True at once without
    ''' running the post-load steps here. Otherwise it runs them right after a successful base
    ''' ShowForm.
    ''' </summary>
    Public Overrides Function ShowForm(detailRecordGuid As Guid) As Boolean
        Dim result = MyBase.ShowForm(detailRecordGuid)
        If result Then
            If m_frmDetails.IsLoadingAsync Then
                Return True
            End If
            ShowFormAfterDetailsLoadedSuccessfully()
        End If

        Return result
    End Function

    ''' <summary>
    ''' The order matters. CheckWorkOrderInfo writes into the loaded row first.
    ''' PasswordButtonEnableOrDisable then fills m_dsDisplay, which DefaultSubscribertoOfficial
    ''' reads next.
    ''' </summary>
    Protected Overrides Sub ShowFormAfterDetailsLoadedSuccessfully()
        MyBase.ShowFormAfterDetailsLoadedSuccessfully()

        CheckWorkOrderInfo()
        PasswordButtonEnableOrDisable()
        DefaultSubscribertoOfficial()
    End Sub
    ''' <summary>
    ''' Re-reads the display data and user name, then enables the ResetPassword tool only while
    ''' m_authType is APIBase.
    ''' </summary>
    Private Sub PasswordButtonEnableOrDisable()
        GetPrePasswordStuff()
        If m_authType = SubscriberMain.AuthenticationType.APIBase Then
            EnablePasswordActions(True)
        Else
            EnablePasswordActions(False)
        End If
    End Sub
    ''' <summary>
    ''' The ribbon keys defined here ("ViewDetails", "ResetPassword", "OpenNewWorkOrder",
    ''' "AcctButton", "DeviceBtn" and the rest) are the strings ManageCustomActions switches on.
    ''' EnablePasswordActions also finds ResetPassword by the group key "Show", so renaming a key or
    ''' group breaks those lookups.
    ''' </summary>
    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Subscriber", 0)
        With settings

            .BeginNewGroup()
            .AddStateButtonTool("ViewDetails", "Subscriber", My.Resources.Images.Subscriber_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
            .AddStateButtonTool("ResetPassword", "Reset Password", My.Resources.Images.Auth_Code_Security_32, RibbonToolSize.Large, Nothing, "StaySelected", False)


            FrmGenericEditMain.AddHistoryStateButtonTool(settings)

            ' Drop-down under which both new-order tools sit; each one calls OpenNewWorkOrder with
            ' a different trouble flag.
            Dim ropen As Infragistics.Win.UltraWinToolbars.PopupMenuTool = .AddPopupMenuTool("RelatedTandO",
                                                                                 "Orders and Troubles", My.Resources.Images.Order_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large,
                                                                                  Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Default)
            settings.AddToolToPopupMenu(ropen, "OpenNewWorkOrder", "Open New Work Order", Nothing, Nothing)
            settings.AddToolToPopupMenu(ropen, "OpenNewTroubleOrder", "Open New Trouble Ticket", Nothing, Nothing)

            .FinishNewGroup("Show", "Show", False)
            .FormCaption = "Subscriber"
            .BeginNewGroup()

            ' Segmented state buttons: a click on the button part arrives as "AcctButton" or
            ' "DeviceBtn", and a click on a menu item arrives with that item's key.
            Dim popAcct As Infragistics.Win.UltraWinToolbars.PopupMenuTool = .AddPopupMenuTool("AcctButton", "Account", My.Resources.Images.Accounts_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
            .AddToolToPopupMenu(popAcct, "AcctReview", "Review", My.Resources.Images.Accounts_Check_16, Nothing)
            .AddToolToPopupMenu(popAcct, "AcctList", "List", My.Resources.Images.Accounts_16, Nothing)
            .AddToolToPopupMenu(popAcct, "AcctAdd", "New", My.Resources.Images.Accounts_Add_16, Nothing)
            .AddToolToPopupMenu(popAcct, "AcctRemove", "Remove", My.Resources.Images.Accounts_Delete_16, Nothing)

            Dim popDevice As Infragistics.Win.UltraWinToolbars.PopupMenuTool = .AddPopupMenuTool("DeviceBtn", "Set Device", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
            .AddToolToPopupMenu(popDevice, "DeviceReview", "Review", My.Resources.Images.Set_Device_16, Nothing)
            .AddToolToPopupMenu(popDevice, "DeviceList", "Add", My.Resources.Images.Set_Device_add_16, Nothing)
            .FinishNewGroup("Component Group", "Component Group", False)
            .ViewDetailsStateToolKey = "ViewDetails"
            FrmGenericEditMain.AddFileAttachmentsGroup(settings, New Actions.Subscribers)


        End With
        Return settings
    End Function


    ''' <summary>
    ''' Work-order context set by a caller. SaveAll copies it to the details AMC, and CreateAccount
    ''' passes it on to a new billing-account form.
    ''' </summary>
    Public Property WorkOrderGUID() As Guid
        Get
            Return m_WorkOrderGUID
        End Get
        Set(ByVal Value As Guid)
            m_WorkOrderGUID = Value
        End Set
    End Property

    Public Property WorkOrderNumber() As String
        Get
            Return m_WorkOrderNumber
        End Get
        Set(ByVal Value As String)
            m_WorkOrderNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs only when WorkOrderInfo is set. It overwrites SiteGUID in the first row of the view
    ''' table, and OrganizationGUID only when the work order has one. It assumes that row exists.
    ''' </summary>
    Private Sub CheckWorkOrderInfo()
        If WorkOrderInfo IsNot Nothing Then
            Dim tbl As Schema.View.SubscriberBillingAccountView = New Schema.View.SubscriberBillingAccountView
            Dim dr As DataRow = Me.DataSetInModel.Tables(tbl.ViewName).Rows(0)

            If WorkOrderInfo.OrganizationGUID.HasValue Then
                dr(tbl.Fn(tbl.Fields.OrganizationGUID, False)) = WorkOrderInfo.OrganizationGUID
            End If
            dr(tbl.Fn(tbl.Fields.SiteGUID, False)) = WorkOrderInfo.SiteGUID
        End If
    End Sub

    ''' <summary>
    ''' Dispatches ribbon clicks by tool key. Keys not listed here fall through to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim key As String = e.Tool.Key
        Select Case key
            Case "ViewDetails"
                ShowDetailsFromRibbon()
            Case "AcctButton"
                ShowAccount()
            Case "AcctList"
                ShowList(e.Tool.Key)
            Case "AcctAdd"
                CreateAccount()

            Case "AcctRemove"
                RemoveAccount()
            Case "AcctReview"
                ShowAccount()
            Case "DeviceReview"
                ShowDevice()
            Case "DeviceList"
                ShowList(e.Tool.Key)
            Case "DeviceBtn"
                DeviceSelect()

            ' The password popup key opens a menu only, so its click does nothing.
            Case "SubPassword"
                Return

            ' The enum value Reset becomes the string "Reset". Both that menu item and the ribbon
            ' "ResetPassword" button start the CreatePassword dialog.
            Case CustomKeys.SubPasswordAction.Reset.ToString, "ResetPassword"

                CreatePassword()

            Case "OpenNewTroubleOrder"
                OpenNewWorkOrder(True)
            Case "OpenNewWorkOrder"
                OpenNewWorkOrder(False)

            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select
    End Sub

#End Region

    Private ReadOnly Property FrmDetails() As frmSubscriberEquipServiceDetails
        Get
            Return m_frmDetails
        End Get
    End Property

    ''' <summary>
    ''' Loads the current subscriber through "Subscribers.SELECT" so its data can seed a new work
    ''' order or trouble ticket of the kind chosen by isTrouble.
    ''' </summary>
    Private Sub OpenNewWorkOrder(ByVal isTrouble As Boolean)
        Dim workOrder As FrmParent_WorkOrderMain.BuildWoFromOutside
        Dim tblSubscriber As String = "Subscribers"
        Dim subscriberInfo As New ModelState(tblSubscriber & ".SELECT")
        subscriberInfo.HashTable.Item("GUID") = m_detailRecordGUID
        WinController.TransferControl(subscriberInfo)
        Dim ds As DataSet = CType(subscriberInfo.HashTable.Item("DataSet"), DataSet)
        Dim dtSubscriber As DataTable = ds.Tables(0)
        ' No subscriber row found: the user chooses between a blank order (workOrder left as
        ' Nothing) and cancelling.
        If (dtSubscriber.Rows.Count < 1) Then
            Dim message As String
            Dim title As String
            If (isTrouble) Then
                title = "Trouble Ticket"
                message = String.Format("Data from this record is unable to be tranferred to a {0}. Would you still like to open a blank {0}?", title)
            Else
                title = "Work Order"
                message = String.Format("Data from this record is unable to be tranferred to a {0}. Would you still like to open a blank {0}?", title)
            End If
            If System.Windows.Forms.MessageBox.Show(message, String.Format("{0}", title), MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                workOrder = Nothing
            Else
                Return
            End If
        Else

            ' Seeds the order builder from the subscriber table and records this subscriber's GUID
            ' both as the source record and as the adjustable SubscriberGUID.
            workOrder = New FrmParent_WorkOrderMain.BuildWoFromOutside(dtSubscriber, woDataComponents.componentType.Subscriber)
            workOrder.recGuid = m_detailRecordGUID
            workOrder.AdjustableFieldsDto.SubscriberGUID = m_detailRecordGUID
        End If

        ' Guid.Empty opens the work-order form as a new record, filled from workOrder when one was
        ' built.
        Dim frm As New FrmParent_WorkOrderMain(Nothing, isTrouble, workOrder)
        frm.ShowForm(Guid.Empty)

    End Sub

    ''' <summary>
    ''' Reads Account_Type from the current record as a Byte and converts it to the enum. The
    ''' Official checks in the account actions depend on this.
    ''' </summary>
    Private ReadOnly Property AccountType() As SubscriberMain.Account_Type
        Get
            Return CType(Me.AMC.CurrentFieldValue(Schema.View.SubscriberBillingAccountView.Fields.Account_Type.ToString, True, False, False), Byte)
        End Get
    End Property

    ''' <summary>
    ''' Caches the display data and the user name from its first row for the password dialogs, and
    ''' sets the mode to APIBase.
    ''' </summary>
    Private Sub GetPrePasswordStuff()
        m_dsDisplay = AMC.DisplayData
        m_username = StringManip.ObjectToString(m_dsDisplay.Tables(0).Rows(0)(m_vwSubMain.Fn(Schema.View.SubscriberBillingAccountView.Fields.User_Name, False)))
        m_authType = SubscriberMain.AuthenticationType.APIBase
    End Sub
    ''' <summary>
    ''' Picks a new temporary password, shows it to the user and runs ResetPassword only after OK.
    ''' With a blank user name, the dialog only explains the problem and hides Cancel, and no reset
    ''' follows.
    ''' </summary>
    Private Sub CreatePassword()
        Dim message As String = String.Empty
        Dim newDS As DataSet = Nothing
        Dim sysSets As New Schema.SystemSettings
        ' The account's default password comes from a display table whose name is "DropDown_" plus
        ' the BillingAccountGUID field name.
        Dim tblDropDown As String = "DropDown_" & m_vwSubMain.Fn(Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID, False)
        Dim comesFrom As New CustomKeys.PasswordComesFrom
        comesFrom = CustomKeys.PasswordComesFrom.None
        Dim objSubMain As New SubscriberMain
        Dim randomNumber As New Random
        Dim iPicker As Integer
        Dim en As New Utilities.Encrypt
        Dim dsDisplay As DataSet = AMC.DisplayData
        Dim fld As String = objSubMain.Fn(SubscriberMain.Fields.User_Name, False)
        Dim userName As String = IsItDBNull.GetString(dsDisplay.Tables(0).Rows(0)(fld), False)
        Dim goAheadWithReset As Boolean = True
        Dim dialog As frmDialog = New frmDialog
        dialog.FormCaption = "Create Password"
        dialog.FormMessage = ""
        dialog.ResponseRequired = True
        dialog.Visible = False
        dialog.OK_Button.Text = "Reset Password"


        If userName.Trim = String.Empty Then
            message = String.Format("Please enter a ""User Name"" before resetting the password.")
            goAheadWithReset = False
            dialog.FormCaption = "Can't create password"
            dialog.OK_Button.Text = "OK"
            dialog.btnCancel.Visible = False

        Else
            If m_authType = SubscriberMain.AuthenticationType.APIBase Then

                ' Random.Next's upper bound is exclusive. Next(1, 4) yields 1–3 and so includes
                ' the account source. Next(1, 3) yields only 1 or 2 (random or system default)
                ' when that table is missing or empty.
                If Not m_dsDisplay.Tables(tblDropDown) Is Nothing Then

                    If m_dsDisplay.Tables(tblDropDown).Rows.Count > 0 Then
                        iPicker = (randomNumber.Next(1, 4))
                    Else
                        iPicker = (randomNumber.Next(1, 3))

                    End If

                Else
                    iPicker = (randomNumber.Next(1, 3))
                End If

                Select Case iPicker
                    Case 1

                        m_newPassword = en.GetRandomPassword

                        comesFrom = CustomKeys.PasswordComesFrom.Random

                    Case 2
                        m_newPassword = (Framework.SystemSetting.LoadStandard.GetString("Default_Subscriber_Password"))
                        comesFrom = CustomKeys.PasswordComesFrom.SystemSettings

                    Case 3
                        ' Case 3 takes the first row's DataVALUE. A blank value falls back to a
                        ' random password, so the account source never yields an empty string.
                        m_newPassword = (m_dsDisplay.Tables(tblDropDown).Rows(0).Item("DataVALUE"))
                        comesFrom = CustomKeys.PasswordComesFrom.Account

                        If m_newPassword.Trim = String.Empty Then
                            m_newPassword = en.GetRandomPassword
                            comesFrom = CustomKeys.PasswordComesFrom.Random
                        End If

                    Case Else
                        comesFrom = CustomKeys.PasswordComesFrom.None

                End Select

                If comesFrom = CustomKeys.PasswordComesFrom.None AndAlso m_authType = SubscriberMain.AuthenticationType.APIBase Then
                    m_newPassword = en.GetRandomPassword
                ElseIf m_authType = SubscriberMain.AuthenticationType.Windows Then
                    m_newPassword = String.Empty
                End If


                Dim sPassword As String = String.Empty

                ' Spaces the characters out so each one is easy to read in the dialog. For
                ' example, "ab1" becomes "a b 1 " and then "a b 1" after Trim.
                If m_newPassword <> String.Empty Then

                    For x = 0 To m_newPassword.Length - 1

                        sPassword += m_newPassword.Substring(x, 1) + " "

                    Next

                    sPassword = sPassword.Trim


                End If

                ' The message names the user from m_username, which GetPrePasswordStuff cached,
                ' not the userName read at the top of this method.
                message = (String.Format("Temporary password for user: ""{0}"" will be set to: {1}{2}",
                    m_username,
                    vbCrLf, sPassword))
            ElseIf m_authType = SubscriberMain.AuthenticationType.Windows Then
                message = String.Format("Authentication type is Windows; select a user that is using ""Forms"" authentication")

            Else
                message = "This should NOT happen; out of the 3 ways of getting a new password, ONE should definitely work!"
            End If
        End If

        dialog.FormResponse = message
        Dim response As New System.Windows.Forms.DialogResult
        response = dialog.ShowDialog()


        ' Only OK continues, and only when a user name was present. Cancel or closing the dialog
        ' discards the choice, although m_newPassword keeps it.
        If response = Windows.Forms.DialogResult.OK Then
            dialog.Close()
            dialog = Nothing
            If goAheadWithReset Then ResetPassword()
        End If


    End Sub

    ''' <summary>
    ''' Encrypts m_newPassword, keyed by the user name, into the display row and sets
    ''' Password_Reset. It then loads the stored subscriber row separately, writes the same values
    ''' there and sends "Subscribers.UPDATE", so the change reaches the database without a form
    ''' save.
    ''' </summary>
    Private Sub ResetPassword()

        Dim message As String = String.Empty
        ' With no password chosen yet under APIBase, CreatePassword runs first so that
        ' m_newPassword gets a value.
        If m_newPassword = String.Empty AndAlso m_authType = SubscriberMain.AuthenticationType.APIBase Then
            CreatePassword()
        End If
        Dim en As New Utilities.Encrypt
        Dim sql As New ModelState("Subscribers.SELECT")
        Dim dsDisplay As DataSet = AMC.DisplayData
        Dim objSubMain As New SubscriberMain
        Dim userNameField As String = objSubMain.Fn(SubscriberMain.Fields.User_Name, False)
        Dim pwFld As String = objSubMain.Fn(SubscriberMain.Fields.Password, False)
        Dim idFIeld As String = objSubMain.Fn(SubscriberMain.Fields.GUID, False)
        Dim initPWFld As String = objSubMain.Fn(SubscriberMain.Fields.Password_Reset, False)
        Dim userName As String = IsItDBNull.GetString(dsDisplay.Tables(0).Rows(0)(userNameField), False)

        If userName.Trim = String.Empty Then
            message = "Please enter a ""User Name"" before resetting the password."
        Else
            If m_newPassword <> String.Empty AndAlso m_authType = SubscriberMain.AuthenticationType.APIBase Then

                dsDisplay.Tables("SubscriberBillingAccountView").Rows(0)(pwFld) = StringManip.StringToDbObject(en.EncryptText(m_newPassword, userName))
                dsDisplay.Tables("SubscriberBillingAccountView").Rows(0)(initPWFld) = True
                message = (String.Format("The PASSWORD for user: ""{0}"" was updated.  " &
                    "For password to take effect, the record must be saved.", userName))

                ' We already have the user's password saved - we should update it!
                sql.HashTable.Add(idFIeld, CType(dsDisplay.Tables(0).Rows(0)(idFIeld), Guid))

                WinController.TransferControl(sql)
                Dim dsCurr As DataSet = TryCast(sql.HashTable("DataSet"), DataSet)

                ' The direct update runs only when the SELECT returned rows. Otherwise the display
                ' row has been changed, but the message reports failure.
                If ADOMod.IsDatasetWithRows(dsCurr) Then
                    Dim dtNew As DataTable = dsCurr.Tables(0)
                    dtNew.Rows(0)(pwFld) = StringManip.StringToDbObject(en.EncryptText(m_newPassword, userName))
                    dtNew.Rows(0)(initPWFld) = True
                    dtNew = Nothing
                    sql = New ModelState("Subscribers.UPDATE")
                    sql.HashTable("DataSet") = dsCurr
                    Try
                        WinController.TransferControl(sql)
                        message = (String.Format("The PASSWORD for user: ""{0}"" was successfully updated.", userName))

                    Catch ex As Exception
                        CoreBase.EventLogWriter.WriteToEventLog(String.Format("Did not successfully update table: {0} for user: {1}", _
                                                              objSubMain.TableName, userName), EventLogEntryType.Information)
                        message = "Failed to update user password."
                    End Try
                Else
                    message = "Failed to update user password."

                End If
            ElseIf m_authType = SubscriberMain.AuthenticationType.Windows Then
                message = String.Format("Password NOT created for user; User is a ""Windows"" authenticated user")
            Else
                message = String.Format("Password NOT created for user")
            End If
        End If

        ' Shows the outcome in a single-button dialog. This message replaces the earlier "must be
        ' saved" text when the direct update path runs.
        Dim dialog As frmDialog = New frmDialog
        dialog.FormCaption = "Password Reset"
        dialog.FormMessage = ""
        dialog.FormResponse = message
        dialog.ResponseRequired = True
        dialog.Visible = False
        dialog.btnCancel.Visible = False
        Dim response As New System.Windows.Forms.DialogResult
        response = dialog.ShowDialog()
    End Sub


    Private Sub EnablePasswordActions(ByVal enableActions As Boolean)
        ' Finds the tool by group key "Show" and tool key "ResetPassword", which must match
        ' GetSettings.
        EnableToolItemInGroup(Me.m_Toolbar.UltraToolbarsManager1, "Show", "ResetPassword", enableActions)
    End Sub

    ''' <summary>
    ''' Opens the related-records list for the given key. Official subscribers are refused account
    ''' lists, but device keys still go through.
    ''' </summary>
    Private Sub ShowList(ByVal key As String)

        If key <> "DeviceBtn" AndAlso key <> "DeviceList" AndAlso AccountType = SubscriberMain.Account_Type.Official Then
            DisplayMessage.ShowMessage(Me, msg_NoAcctForOfficalSubscriber, "Account is not assigned to official subscriber", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Return
        End If

        Dim listDlg As New frm_SubRelatedList(Me, key)
        listDlg.ShowDialog()
        listDlg.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the device list to add one when the subscriber has no set devices; otherwise opens the
    ''' selected device.
    ''' </summary>
    Public Sub DeviceSelect()

        If Me.FrmDetails.ShowSetDevicesControl1.Count = 0 Then
            ShowList("DeviceBtn")
        Else
            ShowDevice()
        End If
    End Sub

    ''' <summary>
    ''' Pending edits are saved first. "SetMain.UPDATE.SetSubscriber" then links deviceGUID to the
    ''' current subscriber, and RefreshForm reloads the form.
    ''' </summary>
    Public Sub SetDevice(ByVal deviceGUID As Guid)

        If AMC.HasChanges Then
            SaveAll(False)
        End If

        Dim subId As Guid = CType(Me.AMC.CurrentFieldValue(Schema.View.SubscriberBillingAccountView.Fields.GUID.ToString, True, False, False), Guid)
        Dim sql As New ModelState("SetMain.UPDATE.SetSubscriber")
        sql.HashTable.Add("SubscriberGUID", subId)
        sql.HashTable.Add("Device", deviceGUID)
        Try
            WinController.TransferControl(sql)
        Catch ex As Exception
            Throw ex
        End Try
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Needs a selected row. The message tells an empty list apart from a list with nothing
    ''' selected.
    ''' </summary>
    Private Sub ShowDevice()
        If Me.FrmDetails.ShowSetDevicesControl1.ActiveRow Is Nothing Then
            If Me.FrmDetails.ShowSetDevicesControl1.Count = 0 Then
                DisplayMessage.ShowMessage("There are no set devices currently assigned to this subscriber.", MsgBoxStyle.Information, Nothing)
            Else
                DisplayMessage.ShowMessage("To review a set device, please select a row in the list of set devices and try again.", MsgBoxStyle.Information, Nothing)
            End If
        Else
            ' Cell 0 of the active row holds the set-device GUID. A DBNull SwitchGUID becomes
            ' Guid.Empty.
            Dim setDeviceGUID As Guid = CType(Me.FrmDetails.ShowSetDevicesControl1.ActiveRow.Cells(0).Value, Guid)
            Dim switchGuid As Guid
            If (Me.FrmDetails.ShowSetDevicesControl1.ActiveRow.Cells(Schema.View.SetManagementList.Fields.SwitchGUID.ToString).Value Is DBNull.Value) Then
                switchGuid = Guid.Empty
            Else
                switchGuid = CType(Me.FrmDetails.ShowSetDevicesControl1.ActiveRow.Cells(Schema.View.SetManagementList.Fields.SwitchGUID.ToString).Value, Guid)
            End If
            editSetDevice(setDeviceGUID, switchGuid)
        End If

    End Sub


    ''' <summary>
    ''' Loads the set device without taking a record lock and derives its configuration from the
    ''' first row's flags. A hunt group takes precedence over speed-dial groups, and with neither
    ''' the device is a plain configured set. Each configuration opens FrmSetManagementNew with a
    ''' matching action set.
    ''' </summary>
    Public Sub editSetDevice(ByVal setDeviceGUID As Guid, ByVal switchGuid As Guid)
        Dim sql As New ModelState("SetManagement.SELECT.WorkOrder")
        sql.HashTable.Add("GUID", setDeviceGUID)
        sql.HashTable.Item("RecordLocking_DontLockRecord") = True
        Try
            WinController.TransferControl(sql)
        Catch ex As Exception
            Throw New Exception("Failed to load: ", ex)
        End Try
        Dim ds As DataSet = CType(sql.HashTable.Item("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)
        Dim config As SetManagementDerived.ConfigurationType
        If CType(dt.Rows(0)(Schema.View.SetManagementList.Fields.HasHuntGroup.ToString), Boolean) Then
            If CType(dt.Rows(0)(Schema.View.SetManagementList.Fields.HasMultipleRecords.ToString), Boolean) Then
                config = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary
            Else
                config = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary
            End If
        Else
            If CType(dt.Rows(0)(Schema.View.SetManagementList.Fields.HasSpdialGroups.ToString), Boolean) Then
                config = SetManagementDerived.ConfigurationType.SpeedDialGroup
            Else
                config = SetManagementDerived.ConfigurationType.ConfiguredSet
            End If
        End If
        ' The switch type is stored as a Byte and converted to the SwitchType enum for the
        ' set-management form.
        Dim swType As Unique.DTO.Table.Switch.SwitchType = CType(dt.Rows(0)(Schema.View.SetManagementList.Fields.FkFldSwitchTypeID.ToString), Byte)

        Dim frm As FrmSetManagementNew = Nothing

        Select Case config

            Case SetManagementDerived.ConfigurationType.MultiLineHuntPrimary, SetManagementDerived.ConfigurationType.MultiLineHuntPrimary
                frm = New FrmSetManagementNew(Nothing, New Unique.CAIRS.Common.ActionSetBase(New Actions.MultilineHuntGroupManagment), switchGuid, swType, config, False)

            Case SetManagementDerived.ConfigurationType.SpeedDialGroup
                frm = New FrmSetManagementNew(Nothing, New Unique.CAIRS.Common.ActionSetBase(New Actions.SpeedDialGroupManagement), switchGuid, swType, config, False)

            Case Else
                frm = New FrmSetManagementNew(Nothing, New Unique.CAIRS.Common.ActionSetBase(New Actions.ConfiguredSetDevice), switchGuid, swType, config, False)

        End Select

        frm.ShowForm(setDeviceGUID)
        System.Windows.Forms.Application.DoEvents()
        Dim msg As String = "Called SetManagement for edit."
    End Sub


    ''' <summary>
    ''' Returns True for every input without acting on the record.
    ''' </summary>
    Public Function ExecuteDeleteRecord(ByVal recordGuid As System.Guid, ByVal ownerForm As Form, Optional ByVal showWarning As Boolean = True) As Boolean
        Return True

    End Function
    ''' <summary>
    ''' Official subscribers get an explanatory error instead. Otherwise this opens the assigned
    ''' billing account, or the account list when BillingAccountGUID is DBNull.
    ''' </summary>
    Private Sub ShowAccount()
        If AccountType = SubscriberMain.Account_Type.Official Then
            DisplayMessage.ShowMessage(Me, msg_NoAcctForOfficalSubscriber, "Account is not assigned to official subscriber", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Return
        End If

        If m_frmBillingAccount Is Nothing OrElse m_frmBillingAccount.IsDisposed Then
            ' RefreshForm is passed as the callback, so the billing-account form can refresh this
            ' subscriber.
            m_frmBillingAccount = New FrmBillingAccountMain(AddressOf CallBack, 0, Nothing)
        End If

        If Not Me.AMC.CurrentFieldValue(Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID.ToString, True, False, False) Is DBNull.Value Then
            Dim accountGuid As Guid = CType(Me.AMC.CurrentFieldValue(Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID.ToString, True, False, False), Guid)
            ' this was called with an account Guid
            m_frmBillingAccount.ShowForm(accountGuid)
            System.Windows.Forms.Application.DoEvents()
        Else
            ShowList("AcctList".ToString)
        End If

    End Sub
    ''' <summary>
    ''' Writes the account GUID into the current record and saves at once without closing the form.
    ''' </summary>
    Public Sub setAccountGUID(ByVal accountGUID As Guid)
        Me.AMC.CurrentFieldValue(Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID.ToString, True, False, False) = accountGUID
        SaveAll(False)
    End Sub
    ''' <summary>
    ''' Refused for Official subscribers. The billing-account form is built with the subscriber GUID
    ''' and this form's work-order context, then opened as a new record.
    ''' </summary>
    Private Sub CreateAccount()
        If AccountType = SubscriberMain.Account_Type.Official Then
            DisplayMessage.ShowMessage(Me, msg_NoAcctForOfficalSubscriber, "Account is not assigned to official subscriber", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Return
        End If

        If m_frmBillingAccount Is Nothing Then
            Dim subGUID As Guid = CType(Me.AMC.CurrentFieldValue(Schema.View.SubscriberBillingAccountView.Fields.GUID.ToString, True, False, False), Guid)
            m_frmBillingAccount = New FrmBillingAccountMain(AddressOf CallBack, 0, Nothing, subGUID)
            m_frmBillingAccount.WorkOrderGUID = WorkOrderGUID
            m_frmBillingAccount.WorkOrderNumber = WorkOrderNumber
            m_frmBillingAccount.WorkOrderInfo = WorkOrderInfo
        Else
            ' An existing form is disposed and rebuilt through the recursive call, so the new
            ' instance receives the current subscriber GUID and work-order values.
            m_frmBillingAccount.Dispose()
            m_frmBillingAccount = Nothing
            CreateAccount()
        End If
        m_frmBillingAccount.ShowAddNewForm()
    End Sub
    ''' <summary>
    ''' Acts only when an account is assigned. It asks the server to detach the account from the
    ''' subscriber and wraps any failure in a new exception.
    ''' </summary>
    Private Sub RemoveAccount()
        If AccountType = SubscriberMain.Account_Type.Official Then
            DisplayMessage.ShowMessage(Me, msg_NoAcctForOfficalSubscriber, "Account is not assigned to official subscriber", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Return
        End If

        If Not Me.AMC.CurrentFieldValue(Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID.ToString, True, False, False) Is DBNull.Value Then
            Dim subscriberGuid As Guid = CType(Me.AMC.CurrentFieldValue(Schema.View.SubscriberBillingAccountView.Fields.GUID.ToString, True, False, False), Guid)
            Dim sql As New ModelState("Subscribers.UPDATE.RemoveAccountFromSubscriber")
            sql.HashTable.Item("SubscriberGUID") = subscriberGuid
            Try
                WinController.TransferControl(sql)
            Catch ex As Exception
                Throw New Exception("Failed to remove account from subscriber: ", ex)

            End Try

        End If


    End Sub
    ''' <summary>
    ''' Raised by the billing-account form when it creates an account. The new account is then
    ''' linked to this subscriber and saved.
    ''' </summary>
    Private Sub NewAccount(ByVal accountGUID As System.Guid) Handles m_frmBillingAccount.NewAccount
        setAccountGUID(accountGUID)
    End Sub
    Public Sub CallBack()
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Returns False when the details save fails; AfterSaveCompleted is not raised then. A details
    ''' save runs when there are changes or when a work order is attached, even with no changes. The
    ''' password is checked first so that a default password set there is part of that save.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        If Not Me.m_WorkOrderGUID = Guid.Empty Then
            m_frmDetails.amcDetails.WorkOrderGUID = Me.m_WorkOrderGUID
            m_frmDetails.amcDetails.WorkOrderNumber = Me.m_WorkOrderNumber
        End If

        EnsureSubscriberHasPassword()
        ' Commits any cell still being edited in the details grid to its data source, so that
        ' HasChanges and SaveDetails see the change.
        m_frmDetails.ultraGrid.UpdateData()

        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True, True) Then
                Return False
            End If
        ElseIf Not m_frmDetails.HasChanges And Me.m_WorkOrderGUID <> Guid.Empty Then
            If Not m_frmDetails.SaveDetails(True, True) Then
                Return False
            End If

        End If

        OnAfterSaveCompleted()
        Me.InitCallBack()

        If closeAfterSave Then
            Me.Close()
        End If
        ' Runs after the save, and after Close when requested, so the password button matches the
        ' saved record.
        PasswordButtonEnableOrDisable()
        Return True
    End Function


    ''' <summary>
    ''' Only new records are changed: their Account_Type in the cached display row becomes Official.
    ''' </summary>
    Private Sub DefaultSubscribertoOfficial()
        If Me.AMC.IsNewRecord Then
            m_dsDisplay.Tables(0).Rows(0)(Schema.SubscriberMain.Fields.Account_Type.ToString) = Schema.SubscriberMain.Account_Type.Official
        End If
    End Sub

    ''' <summary>
    ''' Subscribers without a user name are skipped. When the stored password is empty, or
    ''' PasswordIsSystem matches it against the default, the encrypted system default is written and
    ''' Password_Reset is set. AMC.HasChanges is then forced on so the save includes the change.
    ''' </summary>
    Private Sub EnsureSubscriberHasPassword()
        Dim objSubMain As New SubscriberMain
        Dim userNameField As String = objSubMain.Fn(SubscriberMain.Fields.User_Name, False)
        Dim pwFld As String = objSubMain.Fn(SubscriberMain.Fields.Password, False)
        Dim pwIsSystemDefaultFld As String = objSubMain.Fn(SubscriberMain.Fields.Password_Reset, False)
        Dim en As New Utilities.Encrypt

        Dim sUsername As String = m_dsDisplay.Tables(0).Rows(0)(userNameField).ToString
        If String.IsNullOrEmpty(sUsername) Then Exit Sub
        Dim sPassword As String = m_dsDisplay.Tables(0).Rows(0)(pwFld).ToString

        If String.IsNullOrEmpty(sPassword) OrElse Me.PasswordIsSystem(sPassword, sUsername) Then
            sPassword = Framework.SystemSetting.LoadStandard.GetString("Default_Subscriber_Password")
            m_dsDisplay.Tables(0).Rows(0)(pwFld) = StringManip.StringToDbObject(en.EncryptText(sPassword, sUsername))
            m_dsDisplay.Tables(0).Rows(0)(pwIsSystemDefaultFld) = True
            AMC.HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Encrypts the given text and the Default_Subscriber_Password system setting with the same
    ''' user name, and reports whether the two results are equal.
    ''' </summary>
    Private Function PasswordIsSystem(ByVal password As String, ByVal username As String) As Boolean
        Dim sDefaultOrgPw As String = Framework.SystemSetting.LoadStandard.GetString("Default_Subscriber_Password")
        Dim en As New Utilities.Encrypt
        Dim sPwGivenToCompare As String = en.EncryptText(password, username)
        Dim sPwSystemDefault As String = en.EncryptText(sDefaultOrgPw, username)
        Return sPwGivenToCompare = sPwSystemDefault
    End Function

    Private Function isFormsAuthUserHaveAllRequiredFields() As Boolean
        Dim answer As Boolean = True
        Return answer
    End Function

    ''' <summary>
    ''' Passes straight through to the base implementation.
    ''' </summary>
    Protected Overrides Function SaveThenNew_AfterNew_ResetCustomFormType(frm As Form, newRecordGuid As Guid) As Boolean
        Return MyBase.SaveThenNew_AfterNew_ResetCustomFormType(frm, newRecordGuid)
    End Function


#Region " Toolbar Setup and Execution "

    ''' <summary>
    ''' Adds the Reset item under the key that ManageCustomActions matches with
    ''' CustomKeys.SubPasswordAction.Reset.ToString. A Nothing popup is ignored.
    ''' </summary>
    Private Shared Sub LoadSubPasswordTools(ByVal settings As ControlUtilities.UltraToolbar.ToolHelper, ByVal popupSubPassword As Infragistics.Win.UltraWinToolbars.PopupMenuTool)
        If popupSubPassword Is Nothing Then Exit Sub
        settings.AddToolToPopupMenu(popupSubPassword, CustomKeys.SubPasswordAction.Reset.ToString, "Reset Password", My.Resources.Images.Refresh_16, Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' Takes the caption from the Last_Name column when that succeeds. Otherwise the base caption
    ''' handling stays in effect.
    ''' </summary>
    Protected Overrides Sub UpdatingFormCaption(ByVal e As FrmGenericEditDetails.UpdateFormCaptionEventArgs)
        If e.UpdateCaptionByColumnName(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Last_Name.ToString, False, False) Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Builds the security group of action classes tied to subscribers: organizations, billable
    ''' items, authorization codes, TCO and the activity log.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.CAIRS.Common.Actions.ActionSecurityGroup

        Dim actions As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Subscribers)
        actions.AddActionClass(New Unique.CAIRS.Common.Actions.Organization, "Organization")
        FrmGenericEditMain.RelatedBillableItemActionsAdd(actions)
        actions.AddActionClass(New Unique.CAIRS.Common.Actions.AuthorizationCodes, "Authorization Codes")
        actions.AddActionClass(New Unique.CAIRS.Common.Actions.TCOMain, "TCO Main")

        FrmActivityLogByRecord.RelatedActionsAdd(actions)

        Return actions
    End Function
#Region "Create New Record"

    ''' <summary>
    ''' Opens a blank new record and pre-fills identity fields, the comment and the Disabled and
    ''' Sub_delete flags. It returns False without filling anything when the base form does not
    ''' open.
    ''' </summary>
    Public Overloads Function ShowAddNewForm(ByVal userName As String, ByVal firstName As String, ByVal lastName As String,
                                             ByVal emailAddress As String, ByVal adOrganization As String) As Boolean

        'Show new blank form
        Dim showFormResult As Boolean = MyBase.ShowAddNewForm()
        If Not showFormResult Then Return False

        m_frmDetails(Schema.SubscriberMain.Fields.User_Name.ToString, True, False) = userName
        m_frmDetails(Schema.SubscriberMain.Fields.First_Name.ToString, True, False) = firstName
        m_frmDetails(Schema.SubscriberMain.Fields.Last_Name.ToString, True, False) = lastName
        m_frmDetails(Schema.SubscriberMain.Fields.Email_Address.ToString, True, False) = emailAddress
        Dim comments = $"Active Directory Unit: {adOrganization}"
        Dim maxLen = m_frmDetails.FieldMaxLength(Schema.SubscriberMain.Fields.Comments.ToString)
        ' Shortens the comment only when the field has a positive maximum length that the text
        ' exceeds. For example, adOrganization "Sales" gives a 28-character comment; with a limit
        ' of 20, Substring(0, 19) keeps "Active Directory Un".
        If maxLen IsNot Nothing AndAlso maxLen > 0 AndAlso maxLen.Value < comments.Length Then
            If Not m_alreadyShowedCommentLengthError Then
                m_alreadyShowedCommentLengthError = True
                DisplayMessage _
                    .Show($"The active directory Organizational Unit information is too long to fit in " &
                          $"the Comments field.  If this information is important, then it is recommended that " &
                          $"the system administrator increase the length of this field to at least {comments.Length} characters.  " &
                          $"Additional errors of this type will be suppressed until cairs.net is restarted.")
            End If

            comments = comments.Substring(0, maxLen - 1).TrimEnd
        End If
        m_frmDetails(Schema.SubscriberMain.Fields.Comments.ToString, True, False) = comments
        m_frmDetails(Schema.SubscriberMain.Fields.Disabled.ToString, True, False) = False
        m_frmDetails(Schema.SubscriberMain.Fields.Sub_delete.ToString, True, False) = False

        Return True

    End Function
#End Region

    ''' <summary>
    ''' After the base reload, the password state is read again from the new display data.
    ''' </summary>
    Friend Overrides Sub RefreshForm()
        MyBase.RefreshForm()
        PasswordButtonEnableOrDisable()
        InitCallBack()
    End Sub

    Dim m_WorkOrderGUID As Guid

    Dim m_WorkOrderNumber As String

    ''' <summary>
    ''' Ribbon tool keys and password enums. The keys must match the strings used in GetSettings and
    ''' ManageCustomActions.
    ''' </summary>
    Private Class CustomKeys
        Public Const OrgNew As String = "OrgNew"
        Public Const OrgEdit As String = "OrgEdit"
        Public Const OrgDelete As String = "OrgDelete"
        Public Const RelatedTandO As String = "RelatedTandO"
        Public Const OpenNewWorkOrder As String = "OpenNewWorkOrder"
        Public Const OpenNewTroubleOrder As String = "OpenNewTroubleOrder"
        Public Const SubPassword As String = "SubPassword"
        Public Const Show As String = "Show"
        Public Const ShowGeneral As String = "ShowGeneral"
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ResetPassword As String = "ResetPassword"
        Public Const NoteView As String = "NoteView"
        Public Const AcctBtn As String = "AcctButton"
        Public Const AcctReview As String = "AcctReview"
        Public Const AcctList As String = "AcctList"
        Public Const AcctListOfficial As String = "AcctListOfficial"
        Public Const AcctAdd As String = "AcctAdd"
        Public Const AcctRemove As String = "AcctRemove"
        Public Const DeviceBtn As String = "DeviceBtn"
        Public Const DeviceList As String = "DeviceList"
        Public Const DeviceReview As String = "DeviceReview"

        Public Enum SubPasswordAction
            Create
            Reset
        End Enum

        ''' <summary>
        ''' Records where CreatePassword got its password. None makes it fall back to a random one.
        ''' </summary>
        Public Enum PasswordComesFrom
            Account
            SystemSettings
            Random
            None
        End Enum
    End Class

End Class

''' <summary>The record saved by a form's save (FrmSubscriberMain.AfterSaveCompleted).</summary>
Public Class AfterSaveCompletedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Holds the GUID of the record that was just saved.
    ''' </summary>
    Public Sub New(ByVal recordGuid As Guid)
        Me.RecordGuid = recordGuid
    End Sub

    Public ReadOnly Property RecordGuid As Guid
End Class
