' Lists vendor media import project groups and adds an "All File Imports" view that switches the
' list to per-file imports ordered by date. Several overrides branch on m_lastViewLoaded: in the
' file view the list action changes, the view stops counting as a summary, Delete becomes a
' rollback of the selected file, and Edit opens the raw imported data of each selected file. A
' file rollback passes three steps in order: an import-exists check, a billed check and a
' confirmation, and each step is a ModelState sent through WinController. Adding records depends
' on the same system setting the edit form checks.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports VendorMediaImportProjectFile = Unique.CAIRS.Common.Schema.VendorMediaImportProjectFile

Public Class FrmVendorMediaGroupListMenu
    Inherits CAIRSMenuSummaryTreeForm

    ''' <summary>
    ''' Set in CreateTreeController and used to map a grid row to its row manager when deleting.
    ''' </summary>
    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Const mc_ShowAllFileImports As String = "All File Imports"

    Private schVMIFile As New VendorMediaImportProjectFile
    ''' <summary>
    ''' Column name of the file GUID, read from the selected row's data when rolling back a file.
    ''' </summary>
    Private fldFGuid As String = schVMIFile.Fn(VendorMediaImportProjectFile.Fields.GUID, False)

    Private schFile As New VendorMediaImportProjectFile
    ''' <summary>
    ''' Column name read from grid cells when opening a file's raw data.
    ''' </summary>
    Private fldGUID As String = schFile.Fn(VendorMediaImportProjectFile.Fields.GUID, False)


    Private Class CustomKeys
        ''' <summary>
        ''' Used as the caption of the Delete action, so Delete in this menu reads as Roll Back.
        ''' </summary>
        Public Const RollBack As String = "Roll Back"
    End Class

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        InitializeComponent()
    End Sub

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim helper As New CAIRSMenuListForm.MenuListHelper(New VendorMediaImportProjectGroupList)

        helper.BannerImage = My.Resources.Images.MediaImport_16
        helper.Caption = "Vendor Media Import"
        helper.ActionItems.Delete.CustomCaption = CustomKeys.RollBack

        Dim list As New ImageList
        list.TransparentColor = Color.Transparent
        ' All three entries use the same image; the ImageIndex values 0, 1 and 2 below refer to
        ' them in the order they are added.
        list.Images.Add("add", My.Resources.Images.MediaImport_16)
        list.Images.Add("delete", My.Resources.Images.MediaImport_16)
        list.Images.Add("select", My.Resources.Images.MediaImport_16)
        helper.ImageList = list
        helper.ActionItems.Delete.ImageIndex = 1
        helper.ActionItems.InsertBegin.ImageIndex = 0
        helper.ActionItems.SelectRecord.ImageIndex = 2

        ' Adds the per-file view; its name is the value that the m_lastViewLoaded checks in this
        ' class compare against.
        helper.ViewList.Add(mc_ShowAllFileImports)

        Return helper
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' New projects open in the main edit form with this menu's callback, display option 0 and
        ' no delete function.
        Return New FrmVendorMediaGroupListMain(New FrmGenericEditMain.Callback(AddressOf CallBack), 0, Nothing)

    End Function

    ' Until Advanced Media Import options has been selected, no ADD New Project or Files is allowed to continue..
    Public Overrides ReadOnly Property AddSupported() As Boolean
        Get
            ' Read on each access: adding is refused when AllowAddOld rejects the menu option;
            ' otherwise the base class decides.
            Dim menuOption As String = Unique.Framework.SystemSetting.LoadStandard.GetString("Vendor Media Import Menu Option")
            Dim useAdvMediaImport As New Unique.CAIRS.Common.SysSettings.ValueHelper.UseAdvancedMediaImport()
            If Not useAdvMediaImport.AllowAddOld(menuOption) Then
                Return False
            End If

            Return MyBase.AddSupported
        End Get
    End Property

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim group As New ActionSecurityGroup(New VendorMediaImportProjectGroupList)
        Return group
    End Function

    ''' <summary>
    ''' Deleting a row is routed to a rollback of that row.
    ''' </summary>
    Protected Overrides Sub DeleteSelectedRecord_ByRow(ByVal rowToDelete As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim rowManager As ControlUtilities.GridTreeController.UniqueRowManager = Me.m_treeController.RowManagerForGridRow(rowToDelete)

        RollBackSelectedRecord(rowManager)

    End Sub

    Private Sub RollBackSelectedRecord(ByVal rowManager As ControlUtilities.GridTreeController.UniqueRowManager)
        ' Rollback works only in the file view, where the row's file GUID is converted with
        ' ObjectToGuid; every other view gets the message below.
        Dim listView As String = m_lastViewLoaded
        Select Case listView
            Case mc_ShowAllFileImports
                Dim FileGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(rowManager.RelatedDataRow.Item(fldFGuid))
                RollBack_Selected_File(FileGuid)
                Exit Sub

            Case Else
        End Select

        DisplayMessage.ShowMessage("You can rollback in All File Imports view.", _
                                   MsgBoxStyle.Information, _
                                   "Delete Record")

    End Sub

    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As ControlUtilities.GridTreeController.UniqueGridTreeController
        ' The incoming key is overwritten, so the base controller is always created with the
        ' project group list action.
        listActionKey = "VendorMediaImportProjectGroupList.LIST"

        Me.m_treeController = MyBase.CreateTreeController(listActionKey)
        Return Me.m_treeController
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case mc_ShowAllFileImports
                'Project Files indexed list (file imports for all projects).
                Me.InitForm("VendorMediaImportProjectFile.LIST.DoListImportedFileByDate")
                Exit Sub
            Case Else
        End Select

        MyBase.DoViewGrouping(columnName)
    End Sub

    Protected Overrides Sub AfterTreeDataLoaded()
        GridSearchControl1.InitControl(TreeControllerForForm, True)
    End Sub

    ''' <summary>
    ''' Left empty so the tree gets no child bands.
    ''' </summary>
    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
    End Sub

    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String
        Dim listView As String = m_lastViewLoaded
        Select Case listView
            ' The file view lists imported files by date; the simple list returns to the project
            ' list; any other view keeps the key it was given.
            Case mc_ShowAllFileImports
                Return "VendorMediaImportProjectFile.LIST.DoListImportedFileByDate"

            Case SimpleListKey
                'return to the project general view (master view).
                Return "VendorMediaImportProjectGroupList.LIST"
            Case Else
                Return listActionKey
        End Select
    End Function

    Protected Overrides Sub RowsSelectedEvent_HasSelectedRows(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs, ByVal selectedRows As Infragistics.Win.UltraWinGrid.SelectedRowsCollection)
        MyBase.RowsSelectedEvent_HasSelectedRows(sender, e, selectedRows)
    End Sub

    ''' <summary>
    ''' The file view is never treated as a summary; other views count as one only when the base
    ''' class agrees.
    ''' </summary>
    Protected Overrides Function IsViewASummary(ByVal viewName As String) As Boolean
        If MyBase.IsViewASummary(viewName) Then
            Select Case m_lastViewLoaded
                Case mc_ShowAllFileImports
                    Return False
                Case Else
                    Return True
            End Select
        Else
            Return False
        End If
    End Function

    Protected Overrides Sub EditSelectedRecord()
        Select Case m_lastViewLoaded
            Case mc_ShowAllFileImports
                EditSelectedRecord_FileRawData()
            Case Else
                MyBase.EditSelectedRecord()
        End Select
    End Sub

    ''' <summary>
    ''' Opens one raw-data window for each selected data row whose GUID is not empty; group rows and
    ''' empty GUIDs are skipped.
    ''' </summary>
    Private Sub EditSelectedRecord_FileRawData()
        Dim recGuid As Guid
        Dim rowEnum As Infragistics.Win.UltraWinGrid.RowEnumerator
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

        rowEnum = Me.grdPickList.UltraGrid.Selected.Rows.GetEnumerator
        While rowEnum.MoveNext
            row = rowEnum.Current
            If row.IsDataRow Then
                recGuid = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells.Item(fldGUID).Value)
                If recGuid <> Guid.Empty Then
                    Dim formDetails As New FrmVendorMediaImportRawDataListMain(New FrmGenericEditMain.Callback(AddressOf CallBack))
                    formDetails.ShowForm(recGuid)
                End If
            End If
        End While
    End Sub

    Private Sub RollBack_Selected_File(ByVal fileGUID As Guid)
        ' An empty GUID ends the rollback without any message.
        If fileGUID <> Guid.Empty Then
            If Not FileImportedExist(fileGUID) Then
                DisplayMessage.ShowMessage("There is no record to rollback.", MsgBoxStyle.OkOnly, Nothing)
                Exit Sub
            End If

            ' Any billed record in the file blocks the rollback.
            If HasAnyRecordBilled(fileGUID) Then
                DisplayMessage.ShowMessage("Some imported records have been billed.", MsgBoxStyle.OkOnly, Nothing)
                Exit Sub
            End If

            If DisplayMessage.ShowMessage("Are you sure you want to roll back the imported file?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                Do_RollBackFileImport(fileGUID)
                Me.Refresh()
            End If
        End If
    End Sub

    Private Function FileImportedExist(ByVal fileGUID As Guid) As Boolean
        Dim model As New ModelState("VendorMediaImportProjectFile.LIST.FileHasEverBeenImported")
        model.HashTable.Add("FileGUID", fileGUID)

        WinController.TransferControl(model)

        ' A missing "ReturnValue" becomes Nothing, which CBool reads as False.
        Return CBool(model.HashTable("ReturnValue"))
    End Function

    Private Function HasAnyRecordBilled(ByVal fileGUID As Guid) As Boolean
        Dim model As New ModelState("VendorMediaImportProjectFile.LIST.FileHasEverBeenBilled")
        ' The file GUID is sent under the "ProjectGUID" key and the answer is read from
        ' "IsBilled"; both names must match what the server action uses.
        model.HashTable.Add("ProjectGUID", fileGUID)

        WinController.TransferControl(model)

        Return CBool(model.HashTable("IsBilled"))
    End Function

    Private Sub Do_RollBackFileImport(ByVal fileGUID As Guid)
        Dim model As New ModelState("VendorMediaImportProjectFile.UPDATE.RollBackImportedFile")
        ' As in the billed check, the file GUID travels under the "ProjectGUID" key.
        model.HashTable.Add("ProjectGUID", fileGUID)
        WinController.TransferControl(model)
    End Sub

End Class
