' Provides the tree menu form for custom report templates, with one extra "Import Template" action
' beside the standard ones set up in Settings. DoAction catches that action's key; all other keys
' go to the base menu form. An import asks for an XML file and reads it into a DataSet with DTD
' processing prohibited and no resolver. It sends the DataSet to the controller under the same
' key, shows any warnings, reloads the tree and opens the returned record. CreateNewEditForm
' supplies the FrmCustomReportTemplateMain window used for both imported and ordinary records.
Imports Unique.CAIRS.Core.Business.CustomReport.Base.Action
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities
Imports Unique.Utilities.Menu

Public Class FrmCustomReportTemplateMenu
    Inherits CAIRSMenuTreeForm
    ''' <summary>
    ''' The import action reuses the template copy key, so here that key means import rather than
    ''' copy.
    ''' </summary>
    Private Shared ReadOnly Property ImportActionKey As String
        Get
            Return Manager.TemplateActions.CopyKey
        End Get
    End Property
    Public Overrides Sub DoAction(actionKey As String)
        If actionKey = ImportActionKey Then
            DoImportAction()
        Else
            MyBase.DoAction(actionKey)
        End If
    End Sub

    Private Sub DoImportAction()
        Try

            Dim xmlFilePath As String = SelectImportFile()
            ' An empty path means the dialog was cancelled, so the import stops without a message.
            If xmlFilePath = String.Empty Then Exit Sub

            Dim ds As New DataSet
            Dim readerSettings As New System.Xml.XmlReaderSettings
            ' With DTDs prohibited and no resolver, a file with a DOCTYPE makes the read fail with
            ' an XmlException, which the Catch reports, and no external resource is fetched.
            readerSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            readerSettings.XmlResolver = Nothing
            Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(xmlFilePath, readerSettings)
                ds.ReadXml(reader)
            End Using

            Dim tm As New ModelState(ImportActionKey)
            tm.HashTable.Item("DataSet") = ds
            WinController.TransferControl(tm)
            ' Warnings left in the model state are shown before the tree reloads, even when the
            ' import returned a record.
            WinController.ShowWarningFromModelStateIfAny(tm, Me)

            ' refresh the tree
            TreeControllerForForm.ReloadData()

            ' show the new record
            Dim recordGuid As Guid = GuidHelper.ObjectToGuid(tm.HashTable.Item("GUID"))
            ' An empty GUID means no record reference came back, so there is no record to open and
            ' the error form is shown.
            If recordGuid = Guid.Empty Then
                Throw New ApplicationException("Server did not return expected record reference.  The operation may or may not have succeeded.")
            End If

            ShowImportedRecord(recordGuid)


        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    Private Sub ShowImportedRecord(recordGUID As System.Guid)
        Dim detail As FrmGenericEditMain = CreateNewEditForm()
        detail.ShowForm(recordGUID)
    End Sub
    ''' <summary>
    ''' Returns the chosen path, or String.Empty for any dialog result other than OK, which is the
    ''' value DoImportAction tests for.
    ''' </summary>
    Private Function SelectImportFile() As String
        Using lDialog As New OpenFileDialog
            lDialog.CheckFileExists = True
            lDialog.FileName = "*.xml"
            lDialog.Filter = "XML Files (*.xml)|*.xml"
            lDialog.Title = "Select file to import"
            lDialog.ValidateNames = True
            Dim result As DialogResult = lDialog.ShowDialog
            If result <> DialogResult.OK Then Return String.Empty
            Return lDialog.FileName
        End Using

    End Function
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmCustomReportTemplateMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Builds the menu description. The image list indexes matter: 0 is "add" and 1 is "delete",
    ''' and the import action reuses index 0.
    ''' </summary>
    Public Shared Function Settings() As MenuListHelper
        Dim mh As New MenuListHelper(Manager.TemplateActions)

        With mh
            .BannerImage = My.Resources.Images.CRT_32
            .Caption = "Custom Report Template"

            Dim il As New ImageList
            il.TransparentColor = Color.Transparent
            il.Images.Add("add", My.Resources.Images.CRT_Add_16)
            il.Images.Add("delete", My.Resources.Images.CRT_Delete_16)

            .ImageList = il
            .ActionItems.InsertBegin.ImageIndex = 0
            .ActionItems.Delete.ImageIndex = 1

            Dim copyActionGroup As New UniqueActionSet(ImportActionKey)
            copyActionGroup.CustomCaption = "Import Template"
            ' The import action set is wrapped in an action group and added to CustomActionGroups,
            ' which puts "Import Template" among the menu's actions.
            Dim copyAction As New MenuListHelper.MenuActions.ActionGroup(copyActionGroup, -1)
            copyAction.ImageIndex = 0


            .ActionItems.CustomActionGroups.Add(copyAction)
        End With
        Return mh
    End Function

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Return Manager.TemplateRelatedActions
    End Function
End Class
