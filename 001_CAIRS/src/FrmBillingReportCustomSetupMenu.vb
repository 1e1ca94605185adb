' Shows the menu tree of billing report setups for one account type and opens them in
' FrmBillingReportCustomSetupMain. The menu entry's display option filters the tree on the CpaNpa
' field and is passed on to each edit form. Settings builds the banner, captions, icons and an
' extra Import Template action. DoAction routes that action to DoImportAction, which reads an XML
' file into a DataSet, sends it to the server, reloads the tree and opens the imported record.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.BillingReportConfiguration
Imports Unique.Utilities
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Schema

Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Public Class FrmBillingReportCustomSetupMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' The setups a menu entry shows (its display option): the account type of their accounts, so the
    ''' values are those of Schema.BillingAccount.Account_Type (FrmBillingReportCustomSetupMain reads it so).
    ''' </summary>
    Public Enum FormOption
        Official = Unique.CAIRS.Common.Schema.BillingAccount.Account_Type.Official
        Unofficial = Unique.CAIRS.Common.Schema.BillingAccount.Account_Type.Unofficial
    End Enum

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        ' This call is required by the Windows Form Designer.
        MyBase.New(Settings(e), e)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_actions = GetActionClass()

    End Sub

    Private Shared m_actions As BillingReportConfiguration
    ''' <summary>
    ''' Shared because it runs inside the base constructor call. The banner depends on the menu
    ''' name: "Official Report Setup" gets the official image, "Unofficial Report Setup" the
    ''' unofficial one, and any other name the generic template image.
    ''' </summary>
    Public Shared Shadows Function Settings(ByVal e As NewCAIRSMenuFormEventArgs) As CAIRSMenuListForm.MenuListHelper
        Dim helper As New CAIRSMenuListForm.MenuListHelper(GetActionClass)

        Select Case e.MenuItem.CustomName
            Case "Official Report Setup"
                helper.BannerImage = My.Resources.Images.Official_Report_Setup_16
            Case "Unofficial Report Setup"
                helper.BannerImage = My.Resources.Images.UnOfficial_Report_Setup_16
            Case Else
                helper.BannerImage = My.Resources.Images.Report_Template_32
        End Select

        helper.Caption = e.MenuItem.CustomName
        Dim imageList As New ImageList()
        imageList.TransparentColor = Color.Transparent
        ' Image indexes follow insertion order, so 0 is the add image and 1 the delete image; the
        ' import group below reuses 0.
        imageList.Images.Add("add", My.Resources.Images.Report_Template_Add_16)
        imageList.Images.Add("delete", My.Resources.Images.Report_Template_Delete_16)
        helper.ImageList = imageList
        helper.ActionItems.InsertBegin.ImageIndex = 0
        helper.ActionItems.Delete.ImageIndex = 1
        ' For example, a menu named "Official Report Setup" gives "Add New Official Report Setup".
        helper.ActionItems.InsertBegin.CustomCaption = "Add New " & e.MenuItem.CustomName
        helper.ActionItems.Delete.CustomCaption = "Delete " & e.MenuItem.CustomName

        ' ImportActionKey reads m_actions directly, which works here only because GetActionClass
        ' already created it when the helper was built.
        Dim custActionItem As New UniqueActionSet(ImportActionKey)
        custActionItem.CustomCaption = "Import Template"
        Dim custActionGroup As New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(custActionItem)

        custActionGroup.ImageIndex = 0

        helper.ActionItems.CustomActionGroups.Add(custActionGroup)
        Return helper
    End Function
    ''' <summary>
    ''' Lazily creates one shared instance, so the Shared Settings and RelatedActions can run before
    ''' any form is constructed and all use the same object.
    ''' </summary>
    Private Shared Function GetActionClass() As BillingReportConfiguration
        If m_actions Is Nothing Then m_actions = New BillingReportConfiguration
        Return m_actions
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passes this menu's display option on, and the edit form reads it back as its account
        ' type.
        Dim theForm As New FrmBillingReportCustomSetupMain(AddressOf CallBack, Me.DisplayOptionForForm(), Me.ExecuteDeleteAddressPointer)
        Return theForm
    End Function

    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actions As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(GetActionClass)
        actions.AddActionClass(New Unique.CAIRS.Common.Actions.BillingReportConfigurationHeader, "Standard Actions")
        actions.AddActionClass(New Unique.CAIRS.Common.Actions.BillingReportConfigurationSection, "Standard Actions")
        Return actions
    End Function

    Protected Overrides ReadOnly Property UseCommonFormDisplayOptions() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub LoadTreeDataAsync(ByVal treeController As UniqueGridTreeController)
        ' Only records whose CpaNpa equals this menu's display option are loaded, so the Official
        ' entry shows only official setups; the value is sent as a Byte to match how the edit form
        ' stores it.
        Dim fieldName As String = m_actions.DisplayList.SchemaRef.Fn(ReportConfigurationMain.Fields.CpaNpa)
        Dim search As Unique.Utilities.Search.Group

        search = New Unique.Utilities.Search.Group()
        search.AddItemToSearch(New Unique.Utilities.Search.Item(fieldName, "=", DisplayOptionForForm, System.Data.DbType.Byte, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        Dim items As New List(Of UniqueModelStateItem)
        items.Add(New UniqueModelStateItem("SearchController_SearchGroup", search, System.Data.DbType.Object))

        ' Base keys are added to the same list before the asynchronous load starts.
        LoadTreeData_AddModelStateKeys(items)
        treeController.LoadDataAsync(items)

    End Sub



    Public Overrides Sub DoAction(ByVal actionKey As String)
        Select Case actionKey
            Case ImportActionKey
                DoImportAction()
            Case Else
                MyBase.DoAction(actionKey)
        End Select
    End Sub


#Region " Import Code "

    ''' <summary>
    ''' Same key as the edit form's Copy action, but here the ModelState carries a "DataSet" entry
    ''' instead of a source "GUID".
    ''' </summary>
    Private Shared ReadOnly Property ImportActionKey() As String
        Get
            Return m_actions.CopyKey
        End Get
    End Property

    Private Sub DoImportAction()
        Dim fileName As String
        Try
            fileName = SelectImportFile()
            ' An empty name means the dialog was cancelled, so nothing is imported.
            If fileName = String.Empty Then Return

            Dim ds As New DataSet
            ' ReadXml infers the tables from the file, and a malformed file throws into the Catch
            ' below.
            ds.ReadXml(fileName)

            'Send to server
            Dim mState As New ModelState(ImportActionKey)
            mState.HashTable("DataSet") = ds
            WinController.TransferControl(mState)
            'Reload data
            Me.TreeControllerForForm.ReloadData()

            'Show newly added item
            Dim newGuid As Guid = GuidHelper.ObjectToGuid(mState.HashTable("GUID"))

            ' The tree is reloaded before this check, so the list refreshes even when no GUID
            ' comes back and the error is shown.
            If newGuid = Guid.Empty Then
                Throw New ApplicationException("Server did not return expected record reference.  The operation may or may not have succeeded.")
            End If
            ShowImportedRecord(newGuid)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

        Return
    End Sub

    Private Sub ShowImportedRecord(recordGUID As Guid)
        Dim form As FrmGenericEditMain = Me.CreateNewEditForm()
        form.ShowForm(recordGUID)
    End Sub

    Private Function SelectImportFile() As String
        Using form As New OpenFileDialog
            form.CheckFileExists = True
            form.FileName = "*.xml"
            form.Filter = "XML Files (*.xml)|*.xml"
            form.Title = "Select file to import"
            form.ValidateNames = True
            ' Any dialog result other than OK returns an empty string, which the caller treats as
            ' a cancel.
            If form.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Return String.Empty
            Else
                Return form.FileName
            End If
        End Using
    End Function
#End Region

End Class
