' Lists billed-history rows for one account type in three views (ready to print, printed, not
' delivered), runs status and print actions on the selected bills, and keeps three per-user
' settings. The toolbar built by GetToolbarSettings goes to the base constructor, and every click
' arrives in ManageCustomActions. From there a view key reloads the list with a search from
' GetLoadListParameters, a bill action goes to the detail form made in CreateListForm, or a
' setting is saved. m_currentList records the last view loaded, so that saving a new account
' category reloads that same view. Each saved setting rebuilds the status bar.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common.Schema
Imports Unique
Imports CAIRS.ControlUtilities
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Infragistics.Win.UltraWinStatusBar

Public Class FrmBillDeliveryManagerListMain
    Inherits FrmGenericListMain

#Region "Constants"

    ''' <summary>
    ''' Each key is both a toolbar tool key and a case label in ManageCustomActions, and the three
    ''' Show keys are also the view selector for GetLoadListParameters, so a renamed key must match
    ''' in all three places.
    ''' </summary>
    Private Class CustomKeys
        Public Const ShowReadyToPrint As String = "ShowReadyToPrint"
        Public Const ShowPrintedBills As String = "ShowPrintedBills"
        Public Const ShowBillsNotDelivered As String = "ShowBillsNotDelivered"

        Public Const ActionPrintBills As String = "ActionPrintBills"
        Public Const ActionSetBillsAsPrinted As String = "ActionSetBillsAsPrinted"
        Public Const ActionSetBillsAsDeliveredAndPrinted As String = "ActionSetBillsAsDeliveredAndPrinted"
        Public Const ActionSetBillsAsNotPrinted As String = "ActionSetBillsAsNotPrinted"
        Public Const ActionSetBillsAsNotDeliveredOrPrinted As String = "ActionSetBillsAsNotDeliveredOrPrinted"

        Public Const SettingAccountCategory As String = "SettingAccountCategory"
        Public Const SettingPathToBillFiles As String = "SettingPathToBillFiles"
        Public Const SettingPathToPDFReader As String = "SettingPathToPDFReader"
    End Class

#End Region

#Region "Members"

    ''' <summary>
    ''' Key of the view last loaded. It is set only in ManageCustomActions, ShowForm and
    ''' ShowFormAsync. Until one of those runs it is Nothing, which GetLoadListParameters rejects
    ''' with its exception when the category setter reloads.
    ''' </summary>
    Private m_currentList As String
    ''' <summary>
    ''' Set in CreateListForm; all five bill action buttons call into it, so those actions rely on
    ''' CreateListForm having run first.
    ''' </summary>
    Private m_frmBillDetail As FrmBillDeliveryManagerListDetail

#End Region

#Region "Voids"

    Public Sub New()
        ' MyBase.New must be the first statement, so the toolbar comes from a Shared function that
        ' needs no instance.
        MyBase.New(GetToolbarSettings(), New UniqueActionSet(New Actions.BillDelivery, Nothing))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Shared Function GetToolbarSettings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim tools As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Bill Delivery Manager", 0)
        tools.HideDefaultDeleteAction = True
        tools.HideDefaultSaveAndCloseAction = True
        tools.HideDefaultSaveAndNewAction = True

        ' The view button matching the list that ShowForm and ShowFormAsync load first.
        tools.ViewDetailsStateToolKey = CustomKeys.ShowReadyToPrint

        tools.BeginNewGroup()
        tools.AddStateButtonTool(CustomKeys.ShowReadyToPrint, "Show Bills Ready to Print", My.Resources.Images.Mismatch_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.AddStateButtonTool(CustomKeys.ShowPrintedBills, "Show Printed Bills", My.Resources.Images.Sub_WO_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.AddStateButtonTool(CustomKeys.ShowBillsNotDelivered, "Show Bills not Delivered", My.Resources.Images.Sub_Close_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.FinishNewGroup("Show", "Show", False)

        tools.BeginNewGroup()
        tools.AddButtonTool(CustomKeys.ActionPrintBills, "Print Bills with Default Printer", My.Resources.Images.Printer_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        tools.AddButtonTool(CustomKeys.ActionSetBillsAsPrinted, "Set Bills as Printed", My.Resources.Images.Sub_Send_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        tools.AddButtonTool(CustomKeys.ActionSetBillsAsDeliveredAndPrinted, "Set Bills as Delivered and Printed", My.Resources.Images.Sub_Send_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        tools.AddButtonTool(CustomKeys.ActionSetBillsAsNotPrinted, "Set Bills as NOT Printed", My.Resources.Images.Sub_Reject_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        tools.AddButtonTool(CustomKeys.ActionSetBillsAsNotDeliveredOrPrinted, "Set Bills as NOT Delivered or Printed", My.Resources.Images.Sub_Reject_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        tools.FinishNewGroup("Selected Bill Actions", "Selected Bill Actions", False)

        tools.BeginNewGroup()
        tools.AddButtonTool(CustomKeys.SettingAccountCategory, "Change Account Category", My.Resources.Images.Accounts_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        tools.AddButtonTool(CustomKeys.SettingPathToBillFiles, "Set Path to Bill Files", My.Resources.Images.History_32_Configuration, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        tools.AddButtonTool(CustomKeys.SettingPathToPDFReader, "Set Path to PDF Reader", UI.Utilities.IconHelper.GetIconFromWindows("icon.pdf", False), Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        tools.FinishNewGroup("Settings", "Settings", False)

        Return tools
    End Function

    ''' <summary>
    ''' Show keys start an asynchronous reload and then record the key. Action keys delegate to the
    ''' detail form, setting keys write through the properties below, and any other key goes to the
    ''' base handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ShowReadyToPrint
                m_frmList.LoadListAsync(GetLoadListParameters(CustomKeys.ShowReadyToPrint))
                m_currentList = CustomKeys.ShowReadyToPrint
            Case CustomKeys.ShowPrintedBills
                m_frmList.LoadListAsync(GetLoadListParameters(CustomKeys.ShowPrintedBills))
                m_currentList = CustomKeys.ShowPrintedBills
            Case CustomKeys.ShowBillsNotDelivered
                m_frmList.LoadListAsync(GetLoadListParameters(CustomKeys.ShowBillsNotDelivered))
                m_currentList = CustomKeys.ShowBillsNotDelivered

            Case CustomKeys.ActionPrintBills
                m_frmBillDetail.PrintSelectedBillingPeriods()
            Case CustomKeys.ActionSetBillsAsPrinted
                ' The first argument is True for the two "set" buttons and False for the two "NOT"
                ' buttons. The second is Nothing for the printed-only buttons and equals the first
                ' for the delivered-and-printed buttons.
                m_frmBillDetail.ChangeStatusForSelectedBillingPeriods(True, Nothing)
            Case CustomKeys.ActionSetBillsAsDeliveredAndPrinted
                m_frmBillDetail.ChangeStatusForSelectedBillingPeriods(True, True)
            Case CustomKeys.ActionSetBillsAsNotPrinted
                m_frmBillDetail.ChangeStatusForSelectedBillingPeriods(False, Nothing)
            Case CustomKeys.ActionSetBillsAsNotDeliveredOrPrinted
                m_frmBillDetail.ChangeStatusForSelectedBillingPeriods(False, False)

            Case CustomKeys.SettingAccountCategory
                ' InputBox returns an empty string on Cancel, so Cancel clears the category, which
                ' GetLoadListParameters treats as no filter. The setter saves and reloads even
                ' when the value is unchanged.
                Me.SettingAccountCategory = InputBox("Enter Account Category to report on.  Press Cancel or leave the response blank to include all categories.", "Account Category Search Setting", Me.SettingAccountCategory)
            Case CustomKeys.SettingPathToBillFiles
                ' The path setters only refresh the status bar and do not reload the list.
                Me.SettingPathToBillFiles = GetPathFromUser(Me.SettingPathToBillFiles)
            Case CustomKeys.SettingPathToPDFReader
                Me.SettingPathToPDFReader = GetPDFExeFileFromUser(Me.SettingPathToPDFReader)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the chosen folder on OK. On cancel or on an exception, which is shown to the user,
    ''' it returns defaultPath unchanged, so the caller always gets a value to save back.
    ''' </summary>
    Private Function GetPathFromUser(ByVal defaultPath As String) As String
        Try
            Using dlg As New FolderBrowserDialog()
                dlg.SelectedPath = defaultPath
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Return dlg.SelectedPath
                Else
                    Return defaultPath
                End If
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return defaultPath
        End Try
    End Function

    Private Function GetPDFExeFileFromUser(ByVal defaultPath As String) As String
        Try
            Using dlg As New OpenFileDialog
                ' With no stored path, the dialog is pre-filled with a guessed reader location.
                If defaultPath = String.Empty Then
                    dlg.FileName = GetNewDefaultAdobePath()
                Else
                    dlg.FileName = defaultPath
                End If
                ' The first filter entry matches only files named AcroRd32.exe; the second allows
                ' any executable.
                dlg.Filter = "PDF Reader|AcroRd32.exe|Executable Files|*.exe"
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Return dlg.FileName
                Else
                    Return defaultPath
                End If
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return defaultPath
        End Try
    End Function

    ''' <summary>
    ''' Tries the x86 Adobe folder first, then the plain Program Files one. When a parent folder
    ''' exists, the result is first AcroRd32.exe combined with that folder, then replaced by the
    ''' Reader 10.0 subfolder path if that subfolder also exists. For example, with only "C:\Program
    ''' Files\Adobe" present, the first check fails and the second gives that folder combined with
    ''' AcroRd32.exe. With neither folder present, only the bare file name is returned.
    ''' </summary>
    Private Function GetNewDefaultAdobePath() As String
        Dim pdfExeFile As String = String.Empty
        If TryGetDefaultPath("C:\Program Files (x86)\Adobe", "AcroRd32.exe", pdfExeFile) Then
            TryGetDefaultPath("C:\Program Files (x86)\Adobe\Reader 10.0\Reader", "AcroRd32.exe", pdfExeFile)
            Return pdfExeFile
        ElseIf TryGetDefaultPath("C:\Program Files\Adobe", "AcroRd32.exe", pdfExeFile) Then
            TryGetDefaultPath("C:\Program Files\Adobe\Reader 10.0\Reader", "AcroRd32.exe", pdfExeFile)
            Return pdfExeFile
        Else
            Return "AcroRd32.exe"
        End If
    End Function

    ''' <summary>
    ''' Checks only that the directory exists, not the file. On False, resultPath keeps whatever it
    ''' held before.
    ''' </summary>
    Private Function TryGetDefaultPath(ByVal path As String, ByVal fileName As String, ByRef resultPath As String) As Boolean
        If IO.Directory.Exists(path) Then
            resultPath = FileHelperFunctions.CombinePathAndFileName(path, fileName)
            Return True
        End If

        Return False
    End Function


#End Region

#Region "Functions"

    ''' <summary>
    ''' Always False; this list form holds no edits of its own.
    ''' </summary>
    Protected Overrides Function HasChanges() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' p_actionSet is not used. The status bar is first filled here, so the settings show as soon
    ''' as the list form exists.
    ''' </summary>
    Protected Overloads Overrides Function CreateListForm(ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As FrmGenericListDetails
        m_frmBillDetail = New FrmBillDeliveryManagerListDetail
        InitializeSettingsStatusBar()
        Return m_frmBillDetail
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Read by every search and by the category setting key, so it should be set before ShowForm;
    ''' otherwise the enum's default value is used. Each account type keeps its own category.
    ''' </summary>
    Public Property AccountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type

    ''' <summary>
    ''' A fresh set of schema objects, used only for their column names (Fn) and TableName when
    ''' building search items.
    ''' </summary>
    Friend Class ListSchema
        Public Property BilledHistory As New Unique.CAIRS.Common.Schema.BilledHistory
        Public Property BillingCyclePlan As New Unique.CAIRS.Common.Schema.BillingCyclePlan
        Public Property BillingAccountFolderAssoc As New Unique.CAIRS.Common.Schema.BillingAccountFolderAssoc
        Public Property BilledHistoryFolderAssoc As New Unique.CAIRS.Common.Schema.BilledHistoryFolderAssoc
        Public Property BillingAccount As New Unique.CAIRS.Common.Schema.BillingAccount
        Public Property BillingAccountCategory As New Unique.CAIRS.Common.Schema.BillingAccountCategory


        Public Property Address As New Unique.CAIRS.Common.Schema.Address
    End Class

#End Region

#Region "Overridden Properties"

    ''' <summary>
    ''' Builds one AND group. For example, ShowReadyToPrint with category "Residential" yields:
    ''' account type equals AccountType as a byte, PrintedOn IS NULL, DeliveredOn IS NOT NULL, and
    ''' category Description equals "Residential". The whole search is returned as a single constant
    ''' item.
    ''' </summary>
    Private Function GetLoadListParameters(ByVal showKey As String) As List(Of Unique.Utilities.UniqueModelStateItem)
        Dim listItems As New List(Of Unique.Utilities.UniqueModelStateItem)

        Dim schema As New ListSchema
        Dim mainGroup As New Group(SearchOperator.AND)

        ' CByte raises OverflowException if the enum's value lies outside 0 to 255.
        mainGroup.AddItemToSearch(New Item(schema.BillingAccount.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Type), "=", CByte(AccountType), DbType.Byte, schema.BillingAccount.TableName))
        Select Case showKey
            Case CustomKeys.ShowReadyToPrint
                ' Ready to print means delivered but not yet printed.
                mainGroup.AddItemToSearch(New Item(schema.BilledHistory.Fn(BilledHistory.Fields.PrintedOn), " IS ", DBNull.Value, DbType.Date, schema.BilledHistory.TableName))
                mainGroup.AddItemToSearch(New Item(schema.BilledHistory.Fn(BilledHistory.Fields.DeliveredOn), " IS NOT ", DBNull.Value, DbType.Date, schema.BilledHistory.TableName))
            Case CustomKeys.ShowPrintedBills
                ' Printed means both printed and delivered.
                mainGroup.AddItemToSearch(New Item(schema.BilledHistory.Fn(BilledHistory.Fields.PrintedOn), " IS NOT ", DBNull.Value, DbType.Date, schema.BilledHistory.TableName))
                mainGroup.AddItemToSearch(New Item(schema.BilledHistory.Fn(BilledHistory.Fields.DeliveredOn), " IS NOT ", DBNull.Value, DbType.Date, schema.BilledHistory.TableName))
            Case CustomKeys.ShowBillsNotDelivered
                ' The OR subgroup holds a single item, so this view reduces to DeliveredOn IS
                ' NULL, whatever the print state.
                Dim subGroup As New Group(SearchOperator.OR)
                subGroup.AddItemToSearch(New Item(schema.BilledHistory.Fn(BilledHistory.Fields.DeliveredOn), " IS ", DBNull.Value, DbType.Date, schema.BilledHistory.TableName))
                mainGroup.AddGroupToSearch(subGroup)
            Case Else
                ' Any other key, including Nothing, stops the load here.
                Throw New ApplicationException("Invalid show key for bill list.")
        End Select

        ' In VB string comparison Nothing equals String.Empty, so an unset category also adds no
        ' filter.
        Select Case Me.SettingAccountCategory
            Case String.Empty
            Case Else
                Dim catColumn As String = schema.BillingAccountCategory.Fn(Unique.CAIRS.Common.Schema.BillingAccountCategory.Fields.Description)
                mainGroup.AddItemToSearch(New Item(catColumn, "=", SettingAccountCategory, DbType.String, schema.BillingAccountCategory.TableName))
        End Select

        listItems.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", mainGroup))
        Return listItems
    End Function

    ''' <summary>
    ''' The stored key carries the account type's enum name, giving one category per type. The
    ''' setter saves the value, rebuilds the status bar and reloads the current view, so it needs
    ''' m_frmList and m_currentList to be ready.
    ''' </summary>
    Public Property SettingAccountCategory() As String
        Get
            Dim settingManager As New ControlUtilities.Storage.SimpleSetting.StringSettingManager(String.Empty)
            Return settingManager.LoadSetting("SettingAccountCategory-" & Me.AccountType.ToString)
        End Get
        Set(ByVal value As String)
            Dim settingManager As New ControlUtilities.Storage.SimpleSetting.StringSettingManager(String.Empty)
            settingManager.SaveSetting("SettingAccountCategory-" & Me.AccountType.ToString, value)
            InitializeSettingsStatusBar()
            m_frmList.LoadListAsync(GetLoadListParameters(m_currentList))
        End Set
    End Property

    ''' <summary>
    ''' Stored under one key for all account types; setting it only refreshes the status bar.
    ''' </summary>
    Public Property SettingPathToPDFReader() As String
        Get
            Dim settingManager As New ControlUtilities.Storage.SimpleSetting.StringSettingManager(String.Empty)
            Return settingManager.LoadSetting("SettingPathToPDFReader")
        End Get
        Set(ByVal value As String)
            Dim settingManager As New ControlUtilities.Storage.SimpleSetting.StringSettingManager(String.Empty)
            settingManager.SaveSetting("SettingPathToPDFReader", value)
            InitializeSettingsStatusBar()
        End Set
    End Property

    ''' <summary>
    ''' Like the PDF reader path, shared across account types and not reloaded into the list; no
    ''' code in this class reads it back except the status bar.
    ''' </summary>
    Public Property SettingPathToBillFiles() As String
        Get
            Dim settingManager As New ControlUtilities.Storage.SimpleSetting.StringSettingManager(String.Empty)
            Return settingManager.LoadSetting("SettingPathToBillFiles")
        End Get
        Set(ByVal value As String)
            Dim settingManager As New ControlUtilities.Storage.SimpleSetting.StringSettingManager(String.Empty)
            settingManager.SaveSetting("SettingPathToBillFiles", value)
            InitializeSettingsStatusBar()
        End Set
    End Property

    Public Overrides Function ShowForm() As Boolean
        ' Reset before loading so that a later category change reloads the ready-to-print view.
        m_currentList = CustomKeys.ShowReadyToPrint
        Return MyBase.ShowForm(GetLoadListParameters(CustomKeys.ShowReadyToPrint))
    End Function

    Public Overrides Sub ShowFormAsync()
        ' Same reset as ShowForm, for the asynchronous path.
        m_currentList = CustomKeys.ShowReadyToPrint
        MyBase.ShowFormAsync(GetLoadListParameters(CustomKeys.ShowReadyToPrint))
    End Sub

    ''' <summary>
    ''' Rebuilds all three panels on every call, reading each setting from storage again. The
    ''' category panel springs to fill the spare width and the bill path panel sizes automatically.
    ''' </summary>
    Private Sub InitializeSettingsStatusBar()

        stbSettingInfo.Panels.Clear()

        Dim accountCategoryPanel As New UltraStatusPanel
        accountCategoryPanel.SizingMode = PanelSizingMode.Spring
        accountCategoryPanel.Text = "Account Category:  " & Me.SettingAccountCategory
        stbSettingInfo.Panels.Add(accountCategoryPanel)

        Dim pdfReaderPanel As New UltraStatusPanel
        pdfReaderPanel.WrapText = Infragistics.Win.DefaultableBoolean.False
        pdfReaderPanel.Text = "PDF Reader Path:  " & Me.SettingPathToPDFReader
        ' Wrapping is off, so the tooltip carries the full text when the panel is too narrow.
        pdfReaderPanel.ToolTipText = pdfReaderPanel.Text
        pdfReaderPanel.Width = pdfReaderPanel.AutoSizeWidth
        pdfReaderPanel.SizingMode = PanelSizingMode.Adjustable
        stbSettingInfo.Panels.Add(pdfReaderPanel)
        ' The width is set to AutoSizeWidth before the panel is added and set again after adding,
        ' with 15 extra.
        pdfReaderPanel.Width = pdfReaderPanel.AutoSizeWidth + 15

        Dim billFilePanel As New UltraStatusPanel
        billFilePanel.WrapText = Infragistics.Win.DefaultableBoolean.False
        billFilePanel.Text = "Bill File Path:  " & Me.SettingPathToBillFiles
        billFilePanel.ToolTipText = billFilePanel.Text
        billFilePanel.SizingMode = PanelSizingMode.Automatic
        stbSettingInfo.Panels.Add(billFilePanel)


    End Sub


#End Region

End Class
