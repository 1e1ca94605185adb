' Runs the edit window for one customer code record. It adds a ribbon of view, site, report,
' attachment and email tools, and routes each tool click to a handler. Each handler opens a child
' list form that is built once, loaded for the current record's GUID, and kept in a field so later
' clicks reuse it. Saving writes those child forms in a fixed order before the base save runs.
' Request Funding gathers notice data elsewhere, then builds an HTML .eml file in the user's
' storage folder, adds any Bcc line by editing the file's text, and opens the file.
Imports System.ComponentModel
Imports System.Net.Mail
Imports Daldavia.Bribera.Common.Mail

Imports Unique.CAIRS.Common.Actions
Imports Unique.Framework
Imports Unique.Framework.Utility
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Core.BusinessLogicLayer
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.DataStore
Imports Unique.Utilities.Search
Imports Unique.Framework.Email
Imports Unique.Framework.Email.Util
Imports Unique.Framework.SystemSetting
Imports Unique.Framework.MultiTabMenu
Imports Unique.Framework.Session
Imports Unique.Framework.MultiTabEngine
Imports Unique.Framework.UserSessionInfo
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Framework.PropertyValues
Imports Unique.Framework.SharedEnumDefs
Imports Unique.Framework.SharedEnumDefs.BillOrgAssociationTypes
Imports Unique.Framework.SharedEnumDefs.PropertyTypes
Imports Unique.CAIRS.ScheduleEngine
Imports Unique.Cairs.APIBase
Imports Daldavia.Bribera.Common.Mail.MailMessageExtention
Imports CAIRS.ControlUtilities

Public Class FrmCustomerCodeEnhancedMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys passed to the toolbar helper and matched in ManageCustomActions. Several keys are
    ''' also the button captions, so a key and its button text must be changed together.
    ''' </summary>
    Private Class CustomKeys

        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewValidation As String = "Invoice Validation"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const ViewOrganization As String = "Organizations"
        Public Const ViewAccounts As String = "Accounts"
        Public Const ViewConfiguredItems As String = "Configured Items"
        Public Const ViewTCOGroups As String = "TCO Groups"
        Public Const ViewWorkOrders As String = "Work Orders"
        Public Const ViewTroubleTickets As String = "Trouble Tickets"
        Public Const RequestFunding As String = "Request Funding"
        Public Const SummarySendToList As String = "Send To List"
        Public Const ShowSites As String = "ShowSite"
        Public Const SelectAllSite As String = "SelectAllSite"
        Public Const UnselectAllSite As String = "UnselectAllSite"


    End Class

#Region " Private Form Variables "


    Private m_frmCustomerCodeEmailList As FrmGenericListDetails
    Private m_frmOrderDetail As FrmGenericListDetails
    Private m_frmTroubleDetail As FrmGenericListDetails
    Private m_frmValidation As FrmGenericListDetails
    Private m_frmTCOGroups As FrmGenericListDetails

    Private m_frmConfiguredItemAssoc As FrmCustomerCodeEnhancedConfiguredItemAssoc
    Private m_frmOrganizationAssoc As FrmCustomerCodeEnhancedOrgAssoc
    Private m_frmAccountAssoc As FrmCustomerCodeEnhancedAccountAssoc

    Private m_frmSites As FrmGenericSiteListAssoc
    Private m_frmCustomDetail As FrmCustomerCodeEnhancedDetail

#End Region
#Region " New "

    ''' <summary>
    ''' The base constructor receives the toolbar settings, the BillingCustomerCode action and the
    ''' delete delegate before the designer controls are created.
    ''' </summary>
    Sub New( _
        ByVal p_callBack As FrmGenericEditMain.Callback, _
        ByVal displayOption As Long, _
        ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.BillingCustomerCode(), GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This is Shared because the constructor calls it inside the MyBase.New argument list, before
    ''' any instance exists. It builds four groups in order: Show (details, validation, the Sites
    ''' popup, associations and history), the standard reports group, file attachments, and Email.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim t As New ControlUtilities.UltraToolbar.ToolHelper("Customer Code", displayOption)

        t.BeginNewGroup()
        t.AddStateButtonTool(FrmCustomerCodeEnhancedMain.CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        t.AddStateButtonTool(CustomKeys.ViewValidation, "Invoice Validation", My.Resources.Images.Bill_Cert_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        ' The Sites tool is a segmented state button. Clicking its body opens the site list, and
        ' its drop-down holds the select-all and unselect-all commands.
        Dim showSiteTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = t.AddPopupMenuTool(CustomKeys.ShowSites, "Sites", My.Resources.Images.Sites_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        t.AddToolToPopupMenu(showSiteTool, CustomKeys.SelectAllSite, "Select All Sites", My.Resources.Images.Select_All_Sites, Nothing)
        t.AddToolToPopupMenu(showSiteTool, CustomKeys.UnselectAllSite, "Unselect All Sites", My.Resources.Images.Unselect_All_Sites, Nothing)

        t.AddStateButtonTool(CustomKeys.ViewOrganization, "Organizations", My.Resources.Images.Org_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        t.AddStateButtonTool(CustomKeys.ViewAccounts, "Accounts", My.Resources.Images.Accounts_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        t.AddStateButtonTool(CustomKeys.ViewConfiguredItems, "Configured Items", My.Resources.Images.configured_Items_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        t.AddStateButtonTool(CustomKeys.ViewTCOGroups, "TCO Groups", My.Resources.Images.Subscriber_Manager_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        t.AddStateButtonTool(CustomKeys.ViewWorkOrders, "Work Orders", My.Resources.Images.Order_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        t.AddStateButtonTool(CustomKeys.ViewTroubleTickets, "Trouble Tickets", My.Resources.Images.Troubles_Assigned_to_Me_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        FrmGenericEditMain.AddHistoryStateButtonTool(t)
        t.FinishNewGroup("Show", "Show", False)

        FrmGenericEditMain.AddMenuReportGroup(t)

        FrmGenericEditMain.AddFileAttachmentsGroup(t, New Unique.CAIRS.Common.Actions.BillingCustomerCode())


        t.BeginNewGroup()

        t.AddStateButtonTool(CustomKeys.RequestFunding, "Request Funding", My.Resources.Images.Mailed_Bill_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        t.AddStateButtonTool(CustomKeys.SummarySendToList, "Send To List", My.Resources.Images.Email_Setting_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        t.FinishNewGroup("Email", "Email", False)

        ' Marks the General button as the details view, so the base form can tell which tool shows
        ' the record itself.
        t.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return t
    End Function

#End Region

    ' Manage Custom Actions
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' The literal "ViewDetails.ShowItem" equals CustomKeys.ViewDetailsItem, so both keys
            ' open the details view. Any key not listed here falls through to the base handler.
            Case FrmCustomerCodeEnhancedMain.CustomKeys.ViewDetails, "ViewDetails.ShowItem"
                Me.ShowDetails(True)
            Case CustomKeys.ViewValidation
                Me.ShowValidation()
            Case CustomKeys.ViewOrganization
                Me.ShowOrganization()
            Case CustomKeys.ViewAccounts
                Me.ShowAccount()
            Case CustomKeys.ViewConfiguredItems
                Me.ShowConfiguredItems()
            Case CustomKeys.ViewTCOGroups
                Me.ShowTCOGroups()
            Case CustomKeys.ViewWorkOrders
                ' The field is passed ByRef so that ShowOrderTrouble can store the form it
                ' creates. Work orders and trouble tickets share one method but keep separate
                ' cached forms.
                Me.ShowOrderTrouble(m_frmOrderDetail, False)
            Case CustomKeys.ViewTroubleTickets
                Me.ShowOrderTrouble(m_frmTroubleDetail, True)
            Case CustomKeys.RequestFunding
                Me.RequestFunding()
            Case CustomKeys.SummarySendToList
                Me.SummarySendToList()
            Case CustomKeys.ShowSites
                Me.ShowSites()
            Case CustomKeys.SelectAllSite
                ' ShowSites runs first so that m_frmSites exists. Otherwise SelectAllSites would
                ' find Nothing and do nothing.
                ShowSites()
                SelectAllSites(True)
            Case CustomKeys.UnselectAllSite
                ShowSites()
                SelectAllSites(False)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

#Region " Send To List "
    ''' <summary>
    ''' The email list form is created and loaded only on first use. Later calls show the cached
    ''' form, whose edits are saved by SaveAll_AfterSave.
    ''' </summary>
    Private Sub SummarySendToList()
        If m_frmCustomerCodeEmailList Is Nothing Then
            m_frmCustomerCodeEmailList = New FrmCustomerCodeEmailList()
            m_frmCustomerCodeEmailList.LoadListAsync(Me.GuidFieldValue)
            m_frmCustomerCodeEmailList.MdiParent = Me
        End If
        ShowSubForm(m_frmCustomerCodeEmailList)
    End Sub


    ''' <summary>
    ''' The user's own address becomes the From address in MailMessage, so it is checked before any
    ''' notice work starts. An empty address is replaced by a placeholder text so the warning still
    ''' reads sensibly.
    ''' </summary>
    Private Sub RequestFunding()

        If AddressHelper.IsValidEmailFormat(ApplicationData.Privileges.EmailAddress()) = False Then
            Dim emailAddress As String = ApplicationData.Privileges.EmailAddress
            If String.IsNullOrEmpty(emailAddress) Then
                emailAddress = "{No valid email is associated to this Cairs user}"
            End If

            MsgBox("User email, " & emailAddress & ", for sending emails is invalid.")

        Else
            ' The notification action runs asynchronously for this record's GUID. Its result comes
            ' back through the MailMessage callback as a ModelState.
            Dim modelState As New ModelState("CustomerCodeNoticeMain.LIST.CreateNotification")
            modelState.HashTable.Item("GUID") = Me.DetailRecordGUID
            WinController.TransferControlAsync(modelState, AddressOf MailMessage)
        End If

    End Sub


#Region " Send To List Helper "

    ''' <summary>
    ''' Callback for the notification action. It reads recipients, subject, body, data and an
    ''' optional attachment from the returned hash table. If the action reported an exception, it
    ''' shows that exception and builds no message. Otherwise it saves an HTML message as TEMP.eml
    ''' in the personal storage folder and opens that file with the program registered for .eml.
    ''' </summary>
    Private Sub MailMessage(ByVal sender As Object, ByVal p_modelState As ModelState)

        Dim emailTo As List(Of String) = CType(p_modelState.HashTable.Item("EMailAddress_To"), List(Of String))
        Dim emailCC As List(Of String) = CType(p_modelState.HashTable.Item("EMailAddress_CC"), List(Of String))
        Dim emailBCC As List(Of String) = CType(p_modelState.HashTable.Item("EMailAddress_BCC"), List(Of String))
        Dim emailSubject As String = StringManip.ObjectToCStr(p_modelState.HashTable.Item("EMailSubject"))
        Dim emailBody As String = StringManip.ObjectToCStr(p_modelState.HashTable.Item("EMailBody"))
        Dim emailData As String = StringManip.ObjectToCStr(p_modelState.HashTable.Item("Data"))
        Dim fileBytes As Byte() = CType(p_modelState.HashTable.Item("FileAttachment_FileBytes"), Byte())
        Dim fileName As String = StringManip.ObjectToCStr(p_modelState.HashTable.Item("FileAttachment_FileName"))

        Dim mailMsg As System.Net.Mail.MailMessage = Nothing
        If p_modelState.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Me, p_modelState.Exception)
            Exit Sub
        End If
        mailMsg = New System.Net.Mail.MailMessage()
        mailMsg.IsBodyHtml = True
        mailMsg.From = New MailAddress(ApplicationData.Privileges.EmailAddress())

        Dim badEmails As String = ""

        ' To is filled before CC because AddEmailAddresses skips any CC address that is already in
        ' To. Both calls add rejected addresses to the same badEmails text, which produces one
        ' combined warning.
        AddEmailAddresses(mailMsg, emailTo, "EMailAddress_To", badEmails)
        AddEmailAddresses(mailMsg, emailCC, "EMailAddress_CC", badEmails)
        If badEmails <> String.Empty Then
            MsgBox(badEmails & "; invalid email address(es) for receiving notice.")
        End If

        'bcc are added to the saved message in ModifyBCCinMsg
        If emailSubject <> String.Empty Then
            mailMsg.Subject = emailSubject
        End If

        ' The placeholder is the name of the Data field wrapped in guillemets. For example, a body
        ' "Totals: «Data»" becomes "Totals: " followed by the returned data text. Without that
        ' token the body is used unchanged.
        Dim fnames As BillingCustomerCodeNoticePlaceholders.Fields = BillingCustomerCodeNoticePlaceholders.Fields.Data
        If InStr(emailBody, "«" & fnames.ToString() & "»") > 0 Then
            mailMsg.Body = emailBody.Replace("«" & fnames.ToString() & "»", emailData)
        Else
            mailMsg.Body = emailBody
        End If

        ' If the attachment fails, the user sees a message, but the email is still saved and
        ' opened without the attachment.
        Try
            If fileBytes IsNot Nothing Then
                Dim attachment As EmailSend.EmailAttachmentHelper = New EmailSend.EmailAttachmentHelper(fileBytes, fileName)
                If Not IsNothing(attachment) Then
                    mailMsg.Attachments.Add(attachment.CreateAttachment())
                End If
            End If
        Catch ex As Exception
            MsgBox("Failed to attach report to email.")
        End Try

        Dim userFileLocation As String
        Using storage As New ControlUtilities.StoragePublic.PersonalStorageFile()
            userFileLocation = storage.filePath
        End Using

        ' The fixed name means each request overwrites the previous TEMP.eml in the same folder.
        userFileLocation = userFileLocation & "\TEMP.eml"

        mailMsg.SaveMsg(userFileLocation)
        '
        '' adds BCC
        '
        If Not emailBCC Is Nothing AndAlso emailBCC.Count > 0 Then
            Dim textToSearchFor As String = ""
            If emailCC.Count > 0 Then
                textToSearchFor = "Cc: "
            ElseIf emailTo.Count > 0 Then
                textToSearchFor = "To: "
            End If

            ModifyBCCinMsg(userFileLocation, emailBCC, textToSearchFor)
        End If

        Process.Start(userFileLocation)
    End Sub
    ''' <summary>
    ''' Adds each well-formed address to To or CC, depending on addressType. Only the two key
    ''' strings used by MailMessage are handled, so any other type adds nothing. Malformed addresses
    ''' are appended to badEmails as a comma-separated list, for example "foo, bar". A null or empty
    ''' list leaves both the message and badEmails unchanged.
    ''' </summary>
    Private Sub AddEmailAddresses(ByRef msg As System.Net.Mail.MailMessage, ByVal emailList As List(Of String), ByVal addressType As String, ByRef badEmails As String)
        If Not emailList Is Nothing AndAlso emailList.Count > 0 Then
            For Each emailAddress As String In emailList
                If AddressHelper.IsValidEmailFormat(emailAddress) Then
                    If addressType = "EMailAddress_To" Then
                        Dim address As MailAddress = New MailAddress(emailAddress)
                        If Not msg.To.Contains(address) Then
                            msg.To.Add(address)
                        End If
                    ElseIf addressType = "EMailAddress_CC" Then
                        Dim address As MailAddress = New MailAddress(emailAddress)
                        If Not msg.To.Contains(address) Then
                            msg.CC.Add(address)
                        End If
                    End If
                Else
                    If badEmails = String.Empty Then
                        badEmails = emailAddress
                    Else
                        badEmails = badEmails & ", " & emailAddress
                    End If
                End If
            Next
        End If
    End Sub

#Region " Add BCC"
    ''' <summary>
    ''' Joins the Bcc addresses with ", " and rewrites the saved file with a Bcc line after the
    ''' first line that starts with textToSearchFor. Only that first match is changed. If no line
    ''' matches, the file is left as it was.
    ''' </summary>
    Private Sub ModifyBCCinMsg(ByVal userFileLocation As String, ByVal bccEmailList As List(Of String), ByVal textToSearchFor As String)
        Dim bcc As String = ""
        For Each email As String In bccEmailList
            If bcc = "" Then
                bcc = email
            Else
                bcc = bcc & ", " & email
            End If
        Next

        Dim array1() As String = System.IO.File.ReadAllLines(userFileLocation)
        For i As Integer = 0 To array1.Length - 1
            If array1(i).StartsWith(textToSearchFor) Then 'Search for the specific line
                array1(i) = array1(i) & ControlChars.NewLine & "Bcc: " & bcc
                System.IO.File.WriteAllLines(userFileLocation, array1)
                Exit For
            End If
        Next

    End Sub
#End Region

#End Region

#End Region

    ''' <summary>
    ''' Creates the shared related order/trouble list on first use. It is filtered with AND to rows
    ''' whose CustomerCodeGUID is this record and whose IsTroubleTicket flag equals isTrouble. For
    ''' example, isTrouble=True lists only trouble tickets, and False lists only work orders.
    ''' </summary>
    Private Sub ShowOrderTrouble(ByRef frm As FrmGenericListDetails, ByVal isTrouble As Boolean)
        If frm Is Nothing Then
            frm = New FrmGenericListDetails(New ControlUtilities.Generic.UniqueActionSet("CustomerCodeRelatedOrderTrouble.LIST", Nothing, Nothing, Nothing, Nothing, If(isTrouble, "Trouble", "Order")), True, True)
            frm.MdiParent = Me

            Dim wo As New Unique.CAIRS.Common.Schema.WorkOrderMain()
            Dim wosg As New Search.Group(Search.SearchOperator.AND)
            wosg.AddItemToSearch(New Search.Item(wo.Fn(Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.CustomerCodeGUID), "=", Me.GuidFieldValue, DbType.Guid))
            wosg.AddItemToSearch(New Search.Item(wo.Fn(Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.IsTroubleTicket), "=", isTrouble, DbType.Boolean))

            Dim paramList As New List(Of UniqueModelStateItem)
            paramList.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", wosg))
            frm.LoadListAsync(paramList)
        End If

        ShowSubForm(frm)
    End Sub

    ''' <summary>
    ''' The validation list shows billing-period aggregates for this customer code and uses the main
    ''' form's display option. Like the other sub-forms, it is built and loaded only once.
    ''' </summary>
    Private Sub ShowValidation()
        If m_frmValidation Is Nothing Then

            Dim cb As New ControlUtilities.Generic.UniqueActionSet("BillingPeriodAggregate.LIST.BillingPeriodAggregateByCustomerCode", Nothing, Nothing, Nothing, Nothing, "Invoice Validation")
            m_frmValidation = New FrmGenericListDetails(cb, True, True)
            m_frmValidation.FormDisplayOption = Me.FormDisplayOption
            m_frmValidation.MdiParent = Me
            m_frmValidation.LoadListAsync(Me.GuidFieldValue)
        End If

        Me.ShowSubForm(m_frmValidation)
    End Sub

    ''' <summary>
    ''' The TCO groups list is editable. The AfterRowAdded handler makes every new row link back to
    ''' this customer code.
    ''' </summary>
    Private Sub ShowTCOGroups()
        If m_frmTCOGroups Is Nothing Then
            m_frmTCOGroups = New FrmGenericListDetails(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.CustomerCodeTCOAssoc(), "TCO Groups"), True, True)
            AddHandler m_frmTCOGroups.AfterRowAdded, AddressOf AfterRowAdded_TCOGroup
            m_frmTCOGroups.MdiParent = Me
            m_frmTCOGroups.LoadListAsync(Me.GuidFieldValue)
        End If

        Me.ShowSubForm(m_frmTCOGroups)
    End Sub

    ''' <summary>
    ''' Sets the new association row's CustomerCodeGUID to the open record, so the user never enters
    ''' it.
    ''' </summary>
    Private Sub AfterRowAdded_TCOGroup(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs)
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.TCOCustomerCodeAssoc.Fields.CustomerCodeGUID.ToString(), Me.GuidFieldValue)
    End Sub

    ''' <summary>
    ''' The configured items, organization and account association forms all follow the same
    ''' pattern. Each is created, loaded for this record's GUID and parented to this form on first
    ''' use, then shown from its cached field.
    ''' </summary>
    Private Sub ShowConfiguredItems()
        If m_frmConfiguredItemAssoc Is Nothing Then
            m_frmConfiguredItemAssoc = New FrmCustomerCodeEnhancedConfiguredItemAssoc()
            m_frmConfiguredItemAssoc.LoadListAsync(Me.GuidFieldValue)
            m_frmConfiguredItemAssoc.MdiParent = Me
        End If

        Me.ShowSubForm(m_frmConfiguredItemAssoc)
    End Sub

    Private Sub ShowOrganization()
        If m_frmOrganizationAssoc Is Nothing Then
            m_frmOrganizationAssoc = New FrmCustomerCodeEnhancedOrgAssoc
            m_frmOrganizationAssoc.LoadListAsync(Me.GuidFieldValue)
            m_frmOrganizationAssoc.MdiParent = Me
        End If

        Me.ShowSubForm(m_frmOrganizationAssoc)
    End Sub


    Private Sub ShowAccount()
        If m_frmAccountAssoc Is Nothing Then
            m_frmAccountAssoc = New FrmCustomerCodeEnhancedAccountAssoc
            m_frmAccountAssoc.LoadListAsync(Me.GuidFieldValue)
            m_frmAccountAssoc.MdiParent = Me
        End If

        Me.ShowSubForm(m_frmAccountAssoc)
    End Sub

#Region " Manage Sites "

    ''' <summary>
    ''' The site list takes the BillingCustomerCode action and loads through LoadData, not
    ''' LoadListAsync. It is cached in m_frmSites, which SelectAllSites and the save step rely on.
    ''' </summary>
    Private Sub ShowSites()

        If (Me.m_frmSites Is Nothing) Then
            m_frmSites = New FrmGenericSiteListAssoc(New Unique.CAIRS.Common.Actions.BillingCustomerCode())
            Me.m_frmSites.MdiParent = Me
            Me.m_frmSites.LoadData(Me.GuidFieldValue)
        End If

        Me.ShowSubForm(m_frmSites)

    End Sub

    ''' <summary>
    ''' Does nothing if the site list has never been opened. ManageCustomActions opens it first so
    ''' that the select and unselect commands always reach a form.
    ''' </summary>
    Private Sub SelectAllSites(ByVal selectAll As Boolean)
        If Me.m_frmSites IsNot Nothing Then
            If selectAll = True Then
                Me.m_frmSites.SelectAllSites()
            Else
                Me.m_frmSites.UnselectAllSites()
            End If
        End If
    End Sub

#End Region

#Region " Save"

    ''' <summary>
    ''' Saves the child forms in this order: sites, organizations, accounts, configured items, TCO
    ''' groups, email list. The first failure returns False at once, so later forms and the base
    ''' save are skipped. The base save runs only after every child form succeeds.
    ''' </summary>
    Protected Overrides Function SaveAll_AfterSave(ByRef formWillCloseAfterSuccessfulSave As Boolean) As Boolean
        If SaveStandardDataForm(m_frmSites) = False Then
            Return False
        End If
        If SaveStandardDataForm(m_frmOrganizationAssoc) = False Then
            Return False
        End If
        If SaveStandardDataForm(m_frmAccountAssoc) = False Then
            Return False
        End If
        If SaveStandardDataForm(m_frmConfiguredItemAssoc) = False Then
            Return False
        End If
        If SaveStandardDataForm(m_frmTCOGroups) = False Then
            Return False
        End If
        If SaveStandardDataForm(m_frmCustomerCodeEmailList) = False Then
            Return False
        End If

        Return MyBase.SaveAll_AfterSave(formWillCloseAfterSuccessfulSave)
    End Function

#End Region

    ''' <summary>
    ''' Keeps a reference to the details form it creates, in addition to returning it to the base
    ''' class.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmCustomDetail = New FrmCustomerCodeEnhancedDetail()
        Return m_frmCustomDetail
    End Function
End Class
