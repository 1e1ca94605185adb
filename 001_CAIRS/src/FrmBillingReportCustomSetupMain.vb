' Hosts the edit window for one billing report setup. It wraps a detail form and a ribbon of
' custom tools. Settings builds the ribbon groups before the base constructor runs.
' CreateDetailsForm creates the detail form and then restores the saved preview toggle.
' ManageCustomActions routes each tool click by key, mostly to the detail form, and the Copy tool
' saves pending edits, asks the server to duplicate the record and opens the copy in a second
' window.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.BillingReportConfiguration
Imports Unique.Utilities
Imports CAIRS.UI.Utilities
Imports System.ComponentModel
Imports CAIRS.ControlUtilities.UltraToolbar.ToolHelper
Public Class FrmBillingReportCustomSetupMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Created in CreateDetailsForm and used by every header, body and preview tool, so tool
    ''' handlers and the preview setting methods need it to be set first.
    ''' </summary>
    Private m_FrmBillingReportCustomSetupDetail As FrmBillingReportCustomSetupDetail

    ''' <summary>
    ''' Tool keys that ManageCustomActions matches against e.Tool.Key; each one has to equal the key
    ''' given to its ribbon tool in Settings.
    ''' </summary>
    Private Class CustomKeys
        Public Class TemplateActions
            Private Const ClassName As String = "TemplateActions"
            Public Const GroupName As String = "TemplateActionsGroup"
            Public Const Copy As String = "TemplateActionsCopy"
            Public Const ExportXML As String = "ExportXMLDataKey"
        End Class
        Friend Const ChangeFontHeader As String = "ChangeFontHeader"
        Friend Const ChangeFontBody As String = "ChangeFontBody"

        Friend Const MoveUpHeader As String = "MoveUpHeader"
        Friend Const MoveUpBody As String = "MoveUpBody"

        Friend Const MoveDownHeader As String = "MoveDownHeader"
        Friend Const MoveDownBody As String = "MoveDownBody"
        Friend Const OpenPDF As String = "OpenPDF"
        ''' <summary>
        ''' Same text as the storage name in LoadPreviewDisabledSetting and
        ''' SavePreviewDisabledSetting, which find the ribbon tool by that name, so changing one
        ''' without the other breaks the lookup.
        ''' </summary>
        Friend Const DisableAutomaticPreview As String = "DisableAutomaticPreviewInBillingReportSetup"
        Friend Const GeneratePreview As String = "GeneratePreview"
    End Class

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback,
                   ByVal displayOption As Long,
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        ' Settings and GetActionClass are Shared because they run inside the base constructor
        ' call, before this instance exists.
        MyBase.New(p_callBack, GetActionClass(), Settings(displayOption), deleteFunction)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_actions = GetActionClass()

    End Sub

    Private Shared m_actions As BillingReportConfiguration
    Private Shared Function GetActionClass() As BillingReportConfiguration
        Return New BillingReportConfiguration
    End Function

    ''' <summary>
    ''' Builds four ribbon groups in this order: header actions, body actions, template actions and
    ''' preview actions, and keeps the display option on the helper.
    ''' </summary>
    Private Shared Function Settings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Alternate Billing Report Setup", 0)
        helper.FormDisplayOptions = displayOption

        With helper
            .BeginNewGroup()
            .AddButtonTool(CustomKeys.ChangeFontHeader, "Change Font", My.Resources.Images.Font_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            .AddButtonTool(CustomKeys.MoveUpHeader, "Move Element Up", My.Resources.Images.Move_up_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            .AddButtonTool(CustomKeys.MoveDownHeader, "Move Element Down", My.Resources.Images.Move_Down_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            .FinishNewGroup("ReportHeaderActions", "Report Header Actions")

            .BeginNewGroup()
            .AddButtonTool(CustomKeys.ChangeFontBody, "Change Font", My.Resources.Images.Font_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            .AddButtonTool(CustomKeys.MoveUpBody, "Move Element Up", My.Resources.Images.Move_up_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            .AddButtonTool(CustomKeys.MoveDownBody, "Move Element Down", My.Resources.Images.Move_Down_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            .FinishNewGroup("ReportBodyActions", "Report Body Actions")

            .BeginNewGroup()
            .AddButtonTool(CustomKeys.TemplateActions.Copy, "Copy", My.Resources.Images.Report_Template_Add_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            ' The Export and Generate Preview icons come from the system icons for an .xml and a
            ' .pdf file name rather than from the resources.
            Dim xmlBitmap = IconHelper.GetIconFromWindows("file.xml", False)
            .AddButtonTool(CustomKeys.TemplateActions.ExportXML, "Export", xmlBitmap, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            .FinishNewGroup("Template Actions", "Template Actions")

            .BeginNewGroup()
            ' A state button, so it holds a checked value; SavePreviewDisabledSetting persists
            ' that value on each click.
            .AddStateButtonTool(CustomKeys.DisableAutomaticPreview, "Disable Automatic Preview", My.Resources.Images.Disputable_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            Dim previewBitmap = IconHelper.GetIconFromWindows("p.pdf", False)
            .AddButtonTool(CustomKeys.GeneratePreview, "Generate Preview", previewBitmap, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
            .FinishNewGroup("Preview Actions", "Preview Actions")
        End With


        Return helper
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Me.m_FrmBillingReportCustomSetupDetail = New FrmBillingReportCustomSetupDetail(AccountType)
        ' Must follow the assignment above, because loading the setting pushes it onto the detail
        ' form's DisablePreview.
        LoadPreviewDisabledSetting()
        Return Me.m_FrmBillingReportCustomSetupDetail

    End Function
    ''' <summary>
    ''' Gets the current Account type for this form
    ''' </summary>
    Private ReadOnly Property AccountType() As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type
        Get
            ' The display option is the numeric account type; for example, the menu's
            ' FormOption.Official casts straight to Account_Type.Official.
            Return CType(FormDisplayOption, Unique.CAIRS.Common.Schema.BillingAccount.Account_Type)
        End Get
    End Property
    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        MyBase.ShowForm_SetOtherDefaultFieldValues()
        ' New records get CpaNpa set to the account type as a Byte, which matches the Byte filter
        ' the menu applies to CpaNpa, so a record added here appears under the same menu entry.
        m_frmDetails.CurrentFieldValue(m_actions.DisplayInsertUpdate.SchemaRef.Fn(Unique.CAIRS.Common.Schema.ReportConfigurationMain.Fields.CpaNpa), False) = CType(AccountType, Byte)
    End Sub

    Private Sub LoadPreviewDisabledSetting()
        Dim toolValue As Boolean
        Const DisablePreviewStorageName As String = "DisableAutomaticPreviewInBillingReportSetup"
        ' The manager is built with False and is disposed as soon as the value is read.
        Using manager As New CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            toolValue = manager.LoadSetting(DisablePreviewStorageName)
        End Using
        ' The tool is found by the storage name, which works because that name equals
        ' CustomKeys.DisableAutomaticPreview.
        Dim newTool As Infragistics.Win.UltraWinToolbars.ToolBase = m_Toolbar.SettingsToolHelper.FindToolItemInRibbon(DisablePreviewStorageName)
        Me.GetStateToolFromTool(newTool).Checked = toolValue
        Me.m_FrmBillingReportCustomSetupDetail.DisablePreview = toolValue
    End Sub
    ''' <summary>
    ''' Runs on each click of the state button: it reads the tool's new checked state, stores it and
    ''' applies it to the detail form, so the ribbon, the stored setting and the form stay in step.
    ''' </summary>
    Private Sub SavePreviewDisabledSetting()
        Dim toolValue As Boolean
        Const DisablePreviewStorageName As String = "DisableAutomaticPreviewInBillingReportSetup"
        Dim newTool = m_Toolbar.SettingsToolHelper.FindToolItemInRibbon(DisablePreviewStorageName)
        toolValue = Me.GetStateToolFromTool(newTool).Checked
        Using manager As New CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            manager.SaveSetting(DisablePreviewStorageName, toolValue)
        End Using
        Me.m_FrmBillingReportCustomSetupDetail.DisablePreview = toolValue
    End Sub


    Protected Overrides Sub ManageCustomActions(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        'handle form custom specific tool commands
        Select Case e.Tool.Key
            Case CustomKeys.ChangeFontHeader
                Me.m_FrmBillingReportCustomSetupDetail.ChangeFontHeader()
            Case CustomKeys.ChangeFontBody
                Me.m_FrmBillingReportCustomSetupDetail.ChangeFontBody()
            Case CustomKeys.MoveUpHeader
                Me.m_FrmBillingReportCustomSetupDetail.MoveUpHeader()
            Case CustomKeys.MoveDownHeader
                Me.m_FrmBillingReportCustomSetupDetail.MoveDownHeader()
            Case CustomKeys.MoveUpBody
                Me.m_FrmBillingReportCustomSetupDetail.MoveUpBody()
            Case CustomKeys.MoveDownBody
                Me.m_FrmBillingReportCustomSetupDetail.MoveDownBody()
            Case CustomKeys.OpenPDF
                Me.OpenPDF()
            Case CustomKeys.TemplateActions.Copy
                Me.CopyTemplate()
            Case CustomKeys.DisableAutomaticPreview
                Me.SavePreviewDisabledSetting()
            Case CustomKeys.GeneratePreview
                Me.m_FrmBillingReportCustomSetupDetail.DoPDFPreview(True)
            Case Else
                'No custom commands specific to this comp
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub OpenPDF()
        Me.m_FrmBillingReportCustomSetupDetail.PdfViewerControl1.OpenFileInExternalWindow()
    End Sub
    Private Sub CopyTemplate()
        Try
            ' Unsaved edits must be saved first; if the user declines the prompt, no copy is made.
            If HasChanges() Then
                'Prompt with a mandatory save
                If Not PromptSaveBeforeContinue(False) Then
                    Return
                End If
            End If
            ' The current record's GUID goes in under "GUID", and after TransferControl the same
            ' key is read back as the new record's GUID.
            Dim m As New ModelState(m_actions.CopyKey)
            m.HashTable("GUID") = m_frmDetails.GuidFieldValue
            WinController.TransferControl(m)

            Dim newGuid As Guid = GuidHelper.ObjectToGuid(m.HashTable("GUID"))

            ' An empty GUID means nothing usable came back, so it is raised and shown by the Catch
            ' below instead of opening a blank form.
            If newGuid = Guid.Empty Then Throw New ApplicationException("A reference to the new record was not returned.  The action may or may not have been successful.")

            ' The copy opens in a separate main form with the same callback and delete function,
            ' leaving this window on the original record.
            Dim form As New FrmBillingReportCustomSetupMain(Me.m_callBack, ToolHelper.FormDisplayOptions, Me.m_deleteFunction)
            form.ShowForm(newGuid)
        Catch ex As Exception
            ' Any failure, whether in the save prompt, the server call or opening the copy, ends
            ' in an error form instead of escaping the tool click.
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

End Class
