''' <summary>
''' Lists match source records and adds an import action. MenuSettings sets the banner, icons and
''' one custom action group, "Import Match Source", and DoAction_ProcessActionGroup catches its key.
''' The import asks for a .cams file, loads it into a ModelState and transfers that asynchronously.
''' JSONImportComplete then opens a new FrmMatchSourceMain on the GUID that comes back.
''' CreateNewEditForm builds that edit form with this menu's callback and delete routine.
''' </summary>
Public Class FrmMatchSourceMenu
    Inherits CAIRS.CAIRSMenuTreeForm

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)
        InitializeComponent()
    End Sub
    '------------------------------------------------------------
    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper

        Dim x As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.MatchSource)

        x.BannerImage = My.Resources.Images.Active_Calls_32
        x.Caption = "Match Source"

        Dim imList As New ImageList
        imList.TransparentColor = Color.Transparent
        imList.Images.Add("add", My.Resources.Images.Add16)
        imList.Images.Add("delete", My.Resources.Images.delete_16)

        x.ImageList = imList

        ' Indexes follow the order of imList.Images.Add: 0 is "add" and 1 is "delete".
        x.ActionItems.InsertBegin.ImageIndex = 0
        x.ActionItems.Delete.ImageIndex = 1

        ' This key must match the Case in DoAction_ProcessActionGroup, or the base gets the action
        ' instead.
        x.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(New CAIRS.ControlUtilities.Generic.UniqueActionSet("MatchSource.INSERT.ImportJSON", Nothing, Nothing, Nothing, Nothing, "Import Match Source"), -1))

        Return x
    End Function
    '------------------------------------------------------------
    Protected Overrides Sub DoAction_ProcessActionGroup(actionSet As ControlUtilities.Generic.UniqueActionSet)

        Select Case actionSet.ListActionKey

            Case "MatchSource.INSERT.ImportJSON"

                DoImportJSON()

                ' Returns early so the base does not process the import key as well.
                Exit Sub

        End Select

        MyBase.DoAction_ProcessActionGroup(actionSet)

    End Sub
    Private Sub DoImportJSON()
        Try
            Dim filePath As String = SelectImportFilePath()
            ' An empty path means the dialog was cancelled, so nothing loads and no error shows.
            If String.IsNullOrEmpty(filePath) Then Exit Sub

            Dim mdl As New Unique.Utilities.ModelState("MatchSource.INSERT.ImportJSON")
            ' Loads the file before the transfer, so read errors land in the Catch below.
            Unique.Framework.Collect.MatchJSONHelper.LoadJSONFileIntoModel(filePath, mdl)

            ' Runs in the background. The outcome, including any exception, arrives in
            ' JSONImportComplete and not in this Try.
            WinController.TransferControlAsync(mdl, AddressOf JSONImportComplete, "Importing Match Source")
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub


    Private Sub JSONImportComplete(sender As Object, e As Unique.Utilities.ModelState)
        ' On failure no form opens and nothing is shown from here.
        If e.Exception Is Nothing Then
            ' Reads the new record's id from the "GUID" entry of the returned ModelState.
            Dim newGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.HashTable("GUID"))
            Dim frm As FrmGenericEditMain = CreateNewEditForm()
            frm.ShowForm(newGuid)
        End If
    End Sub

    Private Function SelectImportFilePath() As String

        Using dlg As New OpenFileDialog
            dlg.Filter = "CAIRS Match Source File(*.cams)|*.cams"
            dlg.Title = "CAIRS Match Source File"
            dlg.AddExtension = True
            dlg.CheckFileExists = True
            dlg.Multiselect = False

            ' Cancel or any other non-OK result returns an empty string, which DoImportJSON treats
            ' as no selection.
            If dlg.ShowDialog <> DialogResult.OK Then Return String.Empty

            Return dlg.FileName
        End Using

    End Function

    Protected Overrides Sub DoViewGrouping(columnName As String)

        Select Case columnName
            ' Every column name, whatever it is, reloads the form through InitForm.
            Case Else
                InitForm()

        End Select

    End Sub
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmMatchSourceMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' The security group is built from the MatchSource action, the same one MenuSettings uses.
        Dim retVal As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.MatchSource)
        Return retVal
    End Function
End Class
