' Shows the file attachments of one record as a wrapping row of buttons, and opens, saves, adds
' and deletes those attachments. Listing runs asynchronously: the load request goes out through
' WinController.TransferControlAsync, and the completion callback rebuilds one button per
' attachment and lays the buttons out. Each button keeps its AttachmentListItem in its Tag, and
' the context menu's Tag keeps the button last right-clicked, so the menu handlers depend on
' UltraButton_MouseDown having run first. Opening stored files fetches them by GUID, writes them
' to a temp file or a chosen path, and hands them to the shell; external links open the file in
' place. The shared methods are also called with a FileAttachmentModel and an owner form from
' outside this control.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.SqlServer.MessageBox
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports System.Diagnostics
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Framework
Imports Unique.Meta.Custom
Imports Unique.Utilities

Public Class FileAttachmentControl

#Region "Load File Attachment List"

    ''' <summary>
    ''' Entry point for showing a record's attachments; the buttons appear only once the
    ''' asynchronous load completes.
    ''' </summary>
    Public Sub LoadFileAttachmentList(ByVal recordGuid As Guid)
        ' Without the list privilege nothing is requested, so any existing buttons and the current
        ' visibility stay as they are.
        If Not SystemSetting.Data.ApplicationData.Privileges.CoreUser.AllowListFileAttachments Then Exit Sub

        LoadFileAttachmentList_DoLoad(recordGuid)
    End Sub

    ''' <summary>
    ''' Completion callback for the "FileAttachments.LIST" request, expecting the list under the
    ''' "DTOList" key; any failure is reported here because the request itself returns before the
    ''' data arrives.
    ''' </summary>
    Private Sub LoadFileAttachmentList_DoLoadCompleted(ByVal sender As Object, ByVal e As ModelState)
        If e.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Nothing, New System.Exception("Failed to load file attachments", e.Exception), ExceptionMessageBoxSymbol.Error)
            Exit Sub
        End If
        Try
            Dim formX As System.Windows.Forms.Form
            formX = FindForm()
            ' The load is asynchronous, so the hosting form may have closed by the time this runs;
            ' touching its controls then is skipped.
            If formX Is Nothing OrElse formX.IsDisposed Then
                Exit Sub
            End If
            Dim blnVisible = True
            Dim attachmentDTOList = CType(e.HashTable("DTOList"), List(Of AttachmentListItem))

            ' An empty list only hides the control and leaves the old buttons in the panel; a
            ' non-empty list replaces every button.
            If attachmentDTOList.Count = 0 Then blnVisible = False

            If blnVisible = True Then
                ' Old buttons are removed before the new ones are added, so reloading after an add
                ' or delete never shows duplicates.
                UnloadChildControls()
                For Each attachmentDTO In attachmentDTOList
                    CreateButtonForAttachment(attachmentDTO)
                Next
                ' Layout runs once after all buttons exist, because each button's position depends
                ' on the one before it.
                ResizeAttachmentControls()
            End If
            Visible = blnVisible

        Catch ex As System.Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the list request keyed by the record GUID and returns True once it is queued; False
    ''' means the request could not be started and the error was already shown.
    ''' </summary>
    Private Function LoadFileAttachmentList_DoLoad(ByVal recordGuid As Guid) As Boolean
        Try
            Dim modelState As New ModelState("FileAttachments.LIST")
            modelState.HashTable("GUID") = recordGuid
            WinController.TransferControlAsync(modelState, New Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf LoadFileAttachmentList_DoLoadCompleted))
            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(FindForm(), ex, ExceptionMessageBoxSymbol.Error)
            Return False
        End Try
    End Function


#End Region

#Region "Unload Attachment Buttons"

    ''' <summary>
    ''' Removes every child of pnlMain, leaving the panel empty for the next set of buttons.
    ''' </summary>
    Private Sub UnloadChildControls()
        '' Save the child items so we can be safely removing items from the list WHEN coming back from a background thread...
        Dim currentControls As New List(Of Control)
        ' Copies the controls first, because removing from pnlMain.Controls while enumerating it
        ' would change the collection being walked.
        For Each ctrl As Control In pnlMain.Controls
            currentControls.Add(ctrl)
        Next
        For Each childControl In currentControls
            pnlMain.Controls.Remove(childControl)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Delegates to FileAttachmentModel so the size text matches the one shown elsewhere; it is
    ''' appended straight after the file name in each button caption.
    ''' </summary>
    Public Shared Function GetFileSizeText(ByVal originalFileSize As Integer) As String

        Return Unique.WPFToolKit.Note.FileAttachmentModel.GetFileSizeText(originalFileSize)
    End Function

#Region "Create Attachment Buttons"

    ''' <summary>
    ''' Builds one button for an attachment: icon, caption of name plus size text, the DTO in its
    ''' Tag, and click and right-click handlers.
    ''' </summary>
    Private Sub CreateButtonForAttachment(ByVal fileDTO As AttachmentListItem)
        Dim txtFileSize As String = GetFileSizeText(fileDTO.OriginalFileSize)

        Dim boldAppearance As New Appearance
        Try
            ' The icon comes from the file type of the name; if the lookup or the Icon-to-Bitmap
            ' conversion throws, the generic attach image is used instead.
            Dim iconFile As Icon = Unique.Utilities.FileHelperFunctions.GetIconForFileType(fileDTO.FileName, True)

            'Icon to Bitmap
            Dim ic As New IconConverter
            Dim bmp As Bitmap = CType(ic.ConvertTo(iconFile, GetType(Bitmap)), Bitmap)

            boldAppearance.Image = bmp
        Catch ex As Exception
            boldAppearance.Image = My.Resources.Images.Attach_File_16
        End Try

        Dim btn As New UltraButton
        btn.Appearance = boldAppearance
        ' The location is provisional; ResizeAttachmentControls sets the final position after
        ' every button is added.
        btn.Location = New Point(3, 3)
        btn.Size = New Size(245, 25)
        btn.Text = String.Concat(Unique.Utilities.FileHelperFunctions.GetFileNameFromFullPathAndFile(fileDTO.FileName), txtFileSize)
        btn.AcceptsFocus = False
        ' Stores the DTO in the button's Tag so the click and menu handlers can recover it from
        ' the sender alone.
        UltraButtonAttachment(btn) = fileDTO
        ' AutoSize lets the caption decide the width, so the layout must read each button's actual
        ' Size rather than assume 245.
        btn.AutoSize = True
        ' Without the open privilege the button is still shown but disabled, which also blocks its
        ' click handler.
        If Not SystemSetting.Data.ApplicationData.Privileges.CoreUser.AllowOpenFileAttachments Then btn.Enabled = False
        AddHandler btn.Click, AddressOf UltraButton_Click
        AddHandler btn.MouseDown, AddressOf UltraButton_MouseDown

        pnlMain.Controls.Add(btn)
    End Sub

    ''' <summary>
    ''' Contains the attachment DTO that should be accessed through the sender's tag property 
    ''' for improved performance.
    ''' </summary>
    ''' <param name="btn"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property UltraButtonAttachment(ByVal btn As UltraButton) As AttachmentListItem
        Get
            ' Returns Nothing if the button's Tag was never set, so callers rely on
            ' CreateButtonForAttachment having assigned it.
            Return CType(btn.Tag, AttachmentListItem)
        End Get
        Set(ByVal value As AttachmentListItem)
            btn.Tag = value
        End Set
    End Property

#End Region

#Region "Resize Attachment Buttons"

    ''' <summary>
    ''' Flows the buttons left to right with a 3-pixel gap and wraps to a new row when a button
    ''' would pass the control's width, then sizes the control to fit. For example, with a width of
    ''' 500 and buttons 245 by 25, the first goes at (3,3), the second at (251,3), and the third
    ''' would end at 744, so it wraps to (3,31); the height becomes 31+25+3 = 59.
    ''' </summary>
    Private Sub ResizeAttachmentControls()
        Dim prevCtrl As Control = Nothing
        For Each currCtrl As Control In pnlMain.Controls
            ' The first button always starts at the top-left margin.
            If prevCtrl Is Nothing Then
                currCtrl.Location = New Point(3, 3)
            Else
                Dim currentX As Integer = prevCtrl.Location.X + prevCtrl.Size.Width + 3
                ' Each row's top comes from the previous button, so all buttons in a row share its
                ' Y.
                Dim currentY As Integer = prevCtrl.Location.Y

                Dim endX = currentX + currCtrl.Size.Width
                ' Only the right edge is tested; a button wider than the control still gets a row
                ' of its own and overflows it.
                If endX > Width Then
                    currentX = 3
                    currentY = currentY + prevCtrl.Size.Height + 3
                End If

                currCtrl.Location = New Point(currentX, currentY)
            End If
            prevCtrl = currCtrl
        Next

        ' With no buttons the height is left unchanged.
        If prevCtrl Is Nothing Then Exit Sub

        Dim newHeight As Integer = prevCtrl.Location.Y + prevCtrl.Size.Height + 3
        ' Setting Height raises Resize, which runs this method again; the second pass computes the
        ' same height, so the check stops the cycle.
        If newHeight <> Height Then Height = newHeight
    End Sub

#End Region

#Region "Right-Click Mouse Event"

    ''' <summary>
    ''' Reflows the buttons whenever the control's size changes, since the wrap point depends on
    ''' Width.
    ''' </summary>
    Private Sub FileAttachmentControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeAttachmentControls()
    End Sub

    ''' <summary>
    ''' Returns the button that opened the context menu, as stored by UltraButton_MouseDown.
    ''' </summary>
    Private Function ContextMenuRelatedButton() As UltraButton
        Return CType(mnuFileAttachment.Tag, UltraButton)
    End Function

    ''' <summary>
    ''' Reads the attachment through the related button's Tag, so it fails if the menu was shown
    ''' without a button stored.
    ''' </summary>
    Private Function ContextMenuAttachment() As AttachmentListItem
        Return UltraButtonAttachment(ContextMenuRelatedButton())
    End Function

    ''' <summary>
    ''' Only a right press opens the menu; left clicks are handled by UltraButton_Click.
    ''' </summary>
    Private Sub UltraButton_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            Dim btn As UltraButton = CType(sender, UltraButton)
            ' The menu is shared by all buttons, so the clicked button is stored in its Tag for
            ' the menu item handlers to read.
            mnuFileAttachment.Tag = btn

            ' Without the delete privilege the Delete item is disabled; nothing here enables it
            ' again.
            If Not SystemSetting.Data.ApplicationData.Privileges.CoreUser.AllowDeleteFileAttachments Then subMenuFileAttachmentDelete.Enabled = False

            ' Shows the menu just below the button's bottom-left corner.
            Dim menuLocation As New Point(0, btn.Size.Height)
            mnuFileAttachment.Show(btn, menuLocation)
        End If
    End Sub

#End Region

#Region "Open in Shell"

    ''' <summary>
    ''' This may only be called from the UI thread so as to not show a dialog from a BG thread...
    ''' </summary>
    ''' <param name="attachmentDTO"></param>
    ''' <param name="saveTargetToNewLocation"></param>
    ''' <remarks></remarks>
    Friend Shared Sub OpenExternalAttachment(ByVal attachmentDTO As AttachmentListItem, ByVal saveTargetToNewLocation As Boolean, ByVal ownerForm As Form)
        ' Any failure, including a missing file or a failed copy, is shown against ownerForm
        ' rather than thrown to the caller.
        Try
            '' Get the full path then 
            Dim fullPath As String = Path.Combine(attachmentDTO.ExternalPath, attachmentDTO.FileName)
            ' Ends as either the user-chosen copy or the original external path, and that location
            ' is what gets opened.
            Dim fileLocation As String
            '' If the client chooses to save the target to a new location then 
            If saveTargetToNewLocation Then

                '' Show a SaveAs dlg to the existing file, and save to that location.
                fileLocation = ShowSaveFileAs(attachmentDTO.FileName)

                '' If the client cancels out of the file dlg, then exit the procedure (Nothing to do).
                If String.IsNullOrEmpty(fileLocation) Then Exit Sub
                '' Copy to the user-selected location
                File.Copy(fullPath, fileLocation, True)
            Else
                ''Check file exists
                If Not File.Exists(fullPath) Then
                    ' An external link stores only a path, so the file must still be reachable
                    ' from this machine; otherwise this message explains why it cannot be opened.
                    Throw New UniqueException(String.Concat("The file, ", fullPath, " could not be found.  This is an enternal link to a file, and it is not accessible from this location.  External files must be attached from a shared location for other users to have access to those files."))
                End If

                fileLocation = fullPath
            End If
            ' In the save-as case the copy is opened, not the original external file.
            OpenFileInShell(fileLocation, ownerForm)
        Catch ex As System.Exception
            'D1035 D1035 External file open fails not showing errors
            DisplayMessage.ShowErrorForm(ownerForm, ex, ExceptionMessageBoxSymbol.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the chosen path, or an empty string on Cancel, which callers treat as "do nothing".
    ''' </summary>
    Private Shared Function ShowSaveFileAs(ByVal fileName As String) As String
        Using objFile As New SaveFileDialog
            objFile.CheckPathExists = True
            objFile.OverwritePrompt = True
            objFile.Title = "Save Target As . . ."
            objFile.FileName = fileName
            ' Only Cancel is tested; any other result returns the dialog's file name.
            If objFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                '' Do nothing.
                Return String.Empty
            Else
                Return objFile.FileName
            End If
        End Using
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="objFile"></param>
    ''' <returns>Nothing is processing completed.  True is the user clicks "Retry", False if the user clicks "Cancel".</returns>
    ''' <remarks></remarks>
    Private Shared Function DeleteFileIfFound(ByVal objFile As FileInfo) As Boolean?
        ' Nothing means there is no file in the way and the caller can go on.
        If Not objFile.Exists Then
            Return Nothing
        End If
        Try
            objFile.Delete()
        Catch ex As System.Exception
            ' A failed delete asks the user: OK returns True so the caller shows the save dialog
            ' again, Cancel returns False so it gives up.
            If MsgBoxResult.Cancel = DisplayMessage.ShowMessage("An error occurred while attempting to delete the existing file.  Please verify that the file is not in use or protected and try again, or select a different file name.", MsgBoxStyle.OkCancel) Then
                Return False
            Else
                Return True
            End If
        End Try
        ' A successful delete also returns Nothing, letting the caller write the new file.
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens raw bytes under a given name by wrapping them in a DTOBasic; it always opens from the
    ''' temp folder, never with save-as, and shows plain error messages.
    ''' </summary>
    Friend Shared Sub OpenFileAttachment(ByVal fileName As String, ByVal fileBytes As Byte(), ByVal ownerForm As Form)
        Dim attachmentDTO As New Unique.DTO.Table.FileAttachments.DTOBasic
        attachmentDTO.FileName = fileName
        attachmentDTO.FileBinary = fileBytes

        OpenFileAttachment(attachmentDTO, False, False, ownerForm)

    End Sub

    ''' <summary>
    ''' Writes a stored attachment to disk and opens it. With saveTargetToNewLocation the user
    ''' chooses the path; otherwise a unique temp file is used. showCustomErrorMessages only changes
    ''' the text shown for IO errors on the temp path.
    ''' </summary>
    Friend Shared Sub OpenFileAttachment(ByVal fileDTO As Unique.DTO.Table.FileAttachments.DTOBasic,
            ByVal saveTargetToNewLocation As Boolean, _
            ByVal showCustomErrorMessages As Boolean, ByVal ownerForm As Form)

        ' The extension is computed once and appended to each temp name, keeping the file type
        ' recognisable to the shell after the GUID is added.
        Dim txtExtension As String = Unique.Utilities.FileHelperFunctions.ReturnFileExtensionFromFileName(fileDTO.FileName)

        Dim txtTempDirectory As String = System.IO.Path.GetTempPath
        Try
            Dim fileLocation As String
            Dim objFile As FileInfo = Nothing
            ' NOTE: This While loop handles the scenario where the "Save as" option was selected by the client.
            While True
                ' The loop repeats only in the save-as case, when an existing file could not be
                ' deleted and the user asked to try again.
                If saveTargetToNewLocation Then
                    '' If the client chooses to save the target to a new location then 
                    ' Show a SaveAs dlg to the existing file, and save to that location.
                    fileLocation = ShowSaveFileAs(fileDTO.FileName)

                    ' If the client cancels out of the file dlg, then exit the procedure (Nothing to do).
                    If String.IsNullOrEmpty(fileLocation) Then Exit Sub

                Else
                    '' Otherwise, save the file to the temp directory, with this new (long) file name to avoid conflict.
                    fileLocation = Unique.Utilities.FileHelperFunctions.CombinePathAndFileName(txtTempDirectory, Strings.Left(fileDTO.FileName, 120) & "-" & Guid.NewGuid.ToString & txtExtension)
                End If
                '' Cycle through the file delete attempts and return the boolean, stop at a specific point regardless of the condition.
                objFile = New FileInfo(fileLocation)
                ' Only a user-chosen path can already hold a file; temp names include a new GUID,
                ' so they are not checked.
                If saveTargetToNewLocation Then

                    '' What should happen?
                    Dim blnNullOrRetry As Boolean? = DeleteFileIfFound(objFile)

                    '' If it returns Nothing processing is complete.
                    If Not blnNullOrRetry.HasValue Then
                        '' Do nothing.
                    Else
                        '' If the client chooses Retry, then LOOP again.
                        If blnNullOrRetry.Value Then
                            '' LOOP AGAIN
                            Continue While
                        Else
                            ' The user cancelled after a failed delete, so nothing is written or
                            ' opened.
                            Exit Sub
                        End If
                    End If
                End If

                ' Leaves the loop once a target path is settled, in both the temp and save-as
                ' cases.
                Exit While
            End While

            '' Create and save the specified file to the file system.
            If objFile IsNot Nothing Then
                ' The stored bytes go through DecompressFile before writing, since attachments are
                ' stored as produced by CompressionHelper.TryCompress when browsed.
                Dim binaryFile As Byte() = NoteLibrary.DecompressFile(fileDTO)
                ' FileInfo.Create creates or truncates the file, so a save-as target is
                ' overwritten.
                Using objStream As FileStream = objFile.Create
                    objStream.Write(binaryFile, 0, binaryFile.Length)
                    objStream.Flush()
                    objStream.Close()
                End Using
            End If

            ' Opens whichever location was written, the temp file or the user-chosen copy.
            OpenFileInShell(fileLocation, ownerForm)

        Catch ex As Win32Exception
            ' Win32Exception is what Process.Start raises when the shell cannot open the file.
            DisplayMessage.ShowErrorForm(ownerForm, ex, ExceptionMessageBoxSymbol.Error)
        Catch ex As IOException
            ' The temp-folder access message is only used when writing to the temp folder with
            ' custom messages requested; in all other cases the raw IO error is shown.
            If Not showCustomErrorMessages OrElse saveTargetToNewLocation Then
                DisplayMessage.ShowErrorForm(ownerForm, ex, ExceptionMessageBoxSymbol.Error)
            Else
                Dim customEX As New UniqueException(String.Concat("The current user account does not have full read/write access to the temporary files folder, ", _
                        txtTempDirectory, ".  Please contact your system administrator, or you may right-click the file and save it to an alternate location."), ex)
                DisplayMessage.ShowErrorForm(ownerForm, customEX, ExceptionMessageBoxSymbol.Warning)
            End If
        Catch ex As System.Exception
            DisplayMessage.ShowErrorForm(ownerForm, ex, ExceptionMessageBoxSymbol.Error)
        End Try
    End Sub

    ''' <summary>
    ''' PDFs take a path with fallback readers; every other type goes straight to the shell's
    ''' default handler, whose errors reach the caller.
    ''' </summary>
    Public Shared Sub OpenFileInShell(ByVal p_FileName As String, ByVal ownerForm As Form)
        If p_FileName.ToLower.EndsWith(".pdf") Then
            OpenPDFFileInShell(p_FileName, ownerForm)
        Else
            OpenFileInShell_Generic(p_FileName, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Starts the file or program through the shell with the "open" verb, so a document opens in
    ''' its associated application; exceptions from Process.Start propagate to the caller.
    ''' </summary>
    Private Shared Sub OpenFileInShell_Generic(ByVal p_FileOrApplicationName As String, Optional ByVal p_Arguments As String = Nothing)
        Dim info As New ProcessStartInfo
        info.Verb = "open"
        info.WindowStyle = ProcessWindowStyle.Normal
        If p_Arguments IsNot Nothing Then info.Arguments = p_Arguments
        info.FileName = p_FileOrApplicationName
        info.UseShellExecute = True
        Process.Start(info)
    End Sub

    ''' <summary>
    ''' Tries three ways in order: the shell's default PDF handler, then each of two named
    ''' executables with the PDF path as argument. The first success returns; only the first
    ''' exception is kept, because it comes from the default handler and is the most useful to show.
    ''' </summary>
    Public Shared Sub OpenPDFFileInShell(ByVal p_FileName As String, ByVal ownerForm As Form)
        Dim firstEX As System.Exception = Nothing
        For Each appName In {p_FileName, "acrord32.exe", "iexplore.exe"}
            Try
                If appName <> p_FileName Then
                    OpenFileInShell_Generic(appName, p_FileName)
                Else
                    'This applies to windows-regognized default PDF reader
                    OpenFileInShell_Generic(appName, Nothing)
                End If
            Catch ex As System.Exception
                If firstEX Is Nothing Then firstEX = ex
                Continue For
            End Try
            Exit Sub
        Next
        ' Reached only if all three attempts threw; the path is copied to the clipboard so the
        ' user can open it by hand.
        Dim fileName As String = p_FileName
        Clipboard.SetText(fileName)
        If Windows.Forms.DialogResult.Yes = DisplayMessage.ShowMessage(ownerForm,
                    "Unable to open the file: " & vbNewLine & vbNewLine & fileName & vbNewLine & vbNewLine &
                    "The file name has been copied to the clip board. Would you like to see the detailed error message ?",
                    "Unable to Open File", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.YesNo) Then
            ' firstEX is always set here, since reaching this point means every attempt failed.
            DisplayMessage.ShowErrorForm(ownerForm, firstEX, ExceptionMessageBoxSymbol.Error)
        End If
    End Sub

    ''' <summary>
    ''' Opens a note's attachment model: a saved attachment is fetched by GUID, a new file not yet
    ''' saved is opened from its bytes, and a new external link is opened from its path.
    ''' </summary>
    Public Shared Sub OpenFileAttachment(ByVal fileModel As Unique.WPFToolKit.Note.FileAttachmentModel, ByVal openAsCopy As Boolean, ByVal parentForm As System.Windows.Forms.Form)
        If fileModel.ExistingDTO IsNot Nothing Then
            OpenFileAttachment(fileModel.ExistingDTO.DTO, openAsCopy, parentForm)
        Else
            Dim fileDTO = fileModel.NewDTO.DTO
            If String.IsNullOrEmpty(fileDTO.ExternalPath) Then
                OpenFileAttachment(fileDTO, openAsCopy, True, parentForm)
            Else
                ' A new external link has no stored record, so a minimal AttachmentListItem with
                ' just name and path is built for OpenExternalAttachment.
                Dim att As New AttachmentListItem
                att.FileName = fileDTO.FileName
                att.ExternalPath = fileDTO.ExternalPath
                OpenExternalAttachment(att, openAsCopy, parentForm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stored attachments are fetched with "FileAttachments.SELECT" and come back under "DTOSingle"
    ''' with their bytes; external links skip the fetch and open from their path.
    ''' </summary>
    Friend Shared Sub OpenFileAttachment(ByVal attachmentDTO As AttachmentListItem, ByVal saveTargetToNewLocation As Boolean, ByVal parentForm As System.Windows.Forms.Form)
        Dim state As New ModelState("FileAttachments.SELECT")
        If String.IsNullOrEmpty(attachmentDTO.ExternalPath) Then
            state.HashTable("GUID") = attachmentDTO.GUID
            ' If the transfer reports failure nothing is opened here.
            If WinController.TransferControl(state, parentForm, True) Then
                Dim fileDTO As Unique.DTO.Table.FileAttachments.DTOBasic = CType(state.HashTable("DTOSingle"), Unique.DTO.Table.FileAttachments.DTOBasic)
                OpenFileAttachment(fileDTO, saveTargetToNewLocation, True, parentForm)
            End If
        Else
            OpenExternalAttachment(attachmentDTO, saveTargetToNewLocation, parentForm)
        End If
    End Sub


    ''' <summary>
    ''' A left click opens the attachment in a temp file; errors are shown against the hosting form.
    ''' </summary>
    Private Sub UltraButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim attachmentDTO As AttachmentListItem = UltraButtonAttachment(CType(sender, UltraButton))
            OpenFileAttachment(attachmentDTO, False, FindForm)
        Catch ex As System.Exception
            DisplayMessage.ShowErrorForm(FindForm, ex, ExceptionMessageBoxSymbol.Error)
        End Try
    End Sub

    Private Sub subMenuFileAttachmentOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles subMenuFileAttachmentOpen.Click
        ' The attachment comes from the button stored by the right-click handler.
        Dim attachmentDTO As AttachmentListItem = ContextMenuAttachment()
        OpenFileAttachment(attachmentDTO, False, FindForm)
    End Sub

    Private Sub subMenuFileAttachmentSaveTargetAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles subMenuFileAttachmentSaveTargetAs.Click
        Dim attachmentDTO As AttachmentListItem = ContextMenuAttachment()

        ' True sends the user through the Save dialog before the file is written and opened.
        OpenFileAttachment(attachmentDTO, True, FindForm)
    End Sub


#End Region

#Region "Delete File Attachment"

    ''' <summary>
    ''' Asks for confirmation before deleting the attachment behind the right-clicked button.
    ''' </summary>
    Private Sub subMenuFileAttachmentDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles subMenuFileAttachmentDelete.Click
        If (DisplayMessage.ShowMessage("Are you sure that you want to delete the selected file?", (MsgBoxStyle.YesNo Or MsgBoxStyle.Question)) = MsgBoxResult.Yes) Then
            Me.DeleteFileAttachment(ContextMenuRelatedButton)
        End If
    End Sub

    ''' <summary>
    ''' The GUID is read through the context menu's stored button, which is the same button passed
    ''' in from the delete handler; the button is removed only after the server delete succeeds.
    ''' </summary>
    Private Sub DeleteFileAttachment(ByVal relatedButton As UltraButton)
        Dim attachmentDTO As AttachmentListItem = ContextMenuAttachment()
        Dim success As Boolean = DeleteFileAttachment(attachmentDTO.GUID, FindForm)
        If success Then

            pnlMain.Controls.Remove(relatedButton)
            ' Removing the last button hides the whole control; otherwise the remaining buttons
            ' reflow to close the gap.
            If pnlMain.Controls.Count = 0 Then
                Me.Visible = False
            Else
                ResizeAttachmentControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends "FileAttachments.DELETE" for one GUID and returns whether the transfer succeeded,
    ''' which both callers use to decide whether to update their views.
    ''' </summary>
    Private Shared Function DeleteFileAttachment(ByVal attachmentGuid As Guid, ByVal parentForm As System.Windows.Forms.Form) As Boolean
        Dim modelState As New ModelState("FileAttachments.DELETE")
        modelState.HashTable("GUID") = attachmentGuid
        Return WinController.TransferControl(modelState, parentForm, True)
    End Function

    ''' <summary>
    ''' Deletes a note's attachment and removes it from its parent's list only if the user confirms
    ''' and the server delete succeeds.
    ''' </summary>
    Public Shared Sub DeleteFileAttachment(ByVal noteFile As Unique.WPFToolKit.Note.FileAttachmentModel, parentForm As System.Windows.Forms.Form)
        Dim answer As System.Windows.Forms.DialogResult = System.Windows.Forms.MessageBox.Show("Are you sure you want to remove the file, " & Unique.Utilities.FileHelperFunctions.GetFileNameFromFullPathAndFile(noteFile.FileName), "Remove File Confirmation", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Warning)
        If answer <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
        If Not DeleteFileAttachment(noteFile.FileGuid, parentForm) Then Exit Sub

        noteFile.Parent.FileAttachmentList.Remove(noteFile)
    End Sub
#End Region

#Region "Browse New File"

    ''' <summary>
    ''' Lets the user pick one file and builds an unsaved DTO with a new GUID. An external link
    ''' stores only the directory, while a normal attachment reads, size-checks and compresses the
    ''' file. Returns Nothing on Cancel or when the file is too large.
    ''' </summary>
    Public Shared Function BrowseFileAttachment(ByVal isExternalLink As Boolean, ByVal recordGuid As Guid, ByVal parentForm As System.Windows.Forms.Form) As Unique.DTO.Table.FileAttachments.DTOBasic
        Dim dlgFile As New OpenFileDialog()
        dlgFile.Multiselect = False
        dlgFile.Title = "Select the file to attach"
        dlgFile.CheckFileExists = True

        'Add file filter.
        dlgFile.Filter = GetAttachFileType()

        Dim blnFilterContainsFileType As Boolean = False
        ' The dialog reopens until the user cancels or picks a type allowed by the filter list.
        While Not blnFilterContainsFileType

            If dlgFile.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Return Nothing

            blnFilterContainsFileType = DoesFilterContainFileType(dlgFile)
            If Not blnFilterContainsFileType Then
                DisplayMessage.Show("The type of file you are trying to attach is not allowed.  To enable this file type for attachments go System Admin, System Settings, Actions - Manage Attachment File Types.  If you do not have access to this menu please contact your cairs.net Administrator.",
                    "Attach File Type Failed",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Information,
                    MessageBoxDefaultButton.Button2,
                    MessageBoxOptions.ServiceNotification,
                    False)
            End If
        End While

        Dim fileDTO As New Unique.DTO.Table.FileAttachments.DTOBasic()
        fileDTO.GUID = Guid.NewGuid
        fileDTO.RelatedRecordGUID = recordGuid
        fileDTO.FileName = dlgFile.FileName

        If isExternalLink Then
            ' The file name keeps the full path while ExternalPath holds its folder;
            ' OpenExternalAttachment combines the two when opening.
            fileDTO.ExternalPath = Path.GetDirectoryName(dlgFile.FileName)
        Else
            Using objStream As Stream = dlgFile.OpenFile
                Dim objLength As Long = objStream.Length
                ' The limit comes from a system setting, with 2.9 given as the default value; for
                ' example 2.9 MB allows 1048576 × 2.9 = 3040870.4 bytes.
                Dim maxFileSizeMB As Decimal = Unique.Utilities.ConvHelper.TryDecimal(Unique.Framework.SystemSetting.LoadStandard.GetString("Maximum File Attachment Size in MB"), 2.9D)

                If objLength > 1048576D * maxFileSizeMB Then
                    DisplayMessage.Show("Files larger than " & maxFileSizeMB.ToString & " MB cannot be attached",
                                        "Unable to Attach File",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Information,
                                        MessageBoxDefaultButton.Button2,
                                        MessageBoxOptions.ServiceNotification,
                                        False)
                    Return Nothing
                End If

                ' The array is sized to the stream length and filled with a single Read, so the
                ' uncompressed size recorded below is that length.
                Dim binaryFile(CInt(objLength) - 1) As Byte
                objStream.Read(binaryFile, 0, binaryFile.Length)
                ' Both sizes are kept: the original for display through GetFileSizeText, the
                ' compressed one alongside the stored bytes.
                Dim compressedFile As Byte() = CompressionHelper.TryCompress(binaryFile)
                fileDTO.FileBinary = compressedFile
                fileDTO.OriginalFileSize = binaryFile.Length
                fileDTO.CompressedFileSize = compressedFile.Length
            End Using
        End If

        Return fileDTO
    End Function

    ''' <summary>
    ''' Inserts the new attachment by sending the whole DTO under "DTOSingle" with
    ''' "FileAttachments.INSERT".
    ''' </summary>
    Public Shared Sub SaveFileAttachment(ByVal fileDTO As Unique.DTO.Table.FileAttachments.DTOBasic)
        Dim datasetKeyString As String = "FileAttachments.INSERT"
        Dim modelState As New ModelState(datasetKeyString)
        modelState.HashTable("DTOSingle") = fileDTO
        WinController.TransferControl(modelState)
    End Sub

#End Region

    ''' <summary>
    ''' Runs browse, insert and reload in that order; the reload is asynchronous, so the new button
    ''' appears after this method returns.
    ''' </summary>
    Public Sub AddFileAttachment(ByVal isExternalLink As Boolean, ByVal recordGuid As Guid)
        Try

            '-----------------------------  Browse file on disk.  -----------------------
            Dim fileDTO As Unique.DTO.Table.FileAttachments.DTOBasic = BrowseFileAttachment(isExternalLink, recordGuid, FindForm)

            ' Nothing means the user cancelled or the file was rejected, and its message was
            ' already shown.
            If fileDTO Is Nothing Then Exit Sub

            SaveFileAttachment(fileDTO)

            LoadFileAttachmentList(recordGuid)
        Catch ex1 As UniqueException
            ' UniqueException carries a message meant for the user, so it is shown as a warning
            ' rather than an error.
            DisplayMessage.ShowErrorForm(ParentForm, ex1, ExceptionMessageBoxSymbol.Warning)
        Catch ex As System.Exception
            DisplayMessage.ShowErrorForm(ParentForm, ex, ExceptionMessageBoxSymbol.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts the chosen file when the filter holds any ".*" entry, or when "*." plus its
    ''' upper-cased last extension equals one entry of the filter.
    ''' </summary>
    Private Shared Function DoesFilterContainFileType(ByVal dlgFile As OpenFileDialog) As Boolean

        ' A "*.*" entry, made by NormalizeExtension from a star-only extension, allows every file
        ' type.
        If dlgFile.Filter.Contains(".*") = True Then
            Return True
        End If

        Dim fileName As String = dlgFile.FileName

        ' The text after the last dot is used, for example "report.final.pdf" gives "*.PDF". A name
        ' with no dot gives the whole name. The test compares it with each entry of the filter
        ' string one by one.
        Dim typeOfFile As String = "*." & GetExtension(fileName).ToUpper
        If Array.IndexOf(dlgFile.Filter.ToUpper.Split("|"c), typeOfFile) > -1 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Strips everything up to each dot in turn, giving the text after the last dot, or the whole
    ''' name when there is no dot.
    ''' </summary>
    Private Shared Function GetExtension(ByVal fileName As String) As String
        Dim location As Integer
        location = fileName.IndexOf(".")
        If location > -1 Then
            Return GetExtension(fileName.Substring(location + 1))
        End If

        Return fileName

    End Function

    ''' <summary>
    ''' Builds the dialog filter from the allowed-type list fetched with
    ''' "Maintenance.AttachFileTypeList". If the fetch or the read throws, the error is ignored and
    ''' the filter built so far is returned.
    ''' </summary>
    Private Shared Function GetAttachFileType() As String
        Dim attachFileTypeDTO As New Unique.CAIRS.Common.Schema.AttachFileType

        ' The column names are resolved through the schema object rather than hard-coded, and the
        ' rows are then read by those names.
        Dim txtIDCol As String = attachFileTypeDTO.Fn(Unique.CAIRS.Common.Schema.AttachFileType.Fields.GUID, False)
        Dim txtFileExtnCol As String = attachFileTypeDTO.Fn(Unique.CAIRS.Common.Schema.AttachFileType.Fields.Extension, False)

        Dim id As String
        Dim fileExtn As String

        Dim description As String = ""
        Dim extensionTxt As String
        ' Each file type found add it to the end of the filter.

        Try
            ' The list arrives as a DataSet under the "DataSet" key and only its first table is
            ' read.
            Dim fileAttachModelState As ModelState = New ModelState("Maintenance.AttachFileTypeList")
            WinController.TransferControl(fileAttachModelState)
            Dim ds As DataSet = CType(fileAttachModelState.HashTable("DataSet"), DataSet)

            For Each row As DataRow In ds.Tables(0).Rows
                id = row(txtIDCol).ToString
                fileExtn = row(txtFileExtnCol).ToString
                extensionTxt = NormalizeExtension(fileExtn)
                'If the extension is empty then do nothing
                'If description doesnt contain extension then includes
                If extensionTxt.Length > 0 Then
                    ' The pattern is compared with each entry of the filter string built so far,
                    ' so "*.doc" is still added after "*.docx".
                    If Array.IndexOf(description.ToUpper.Split("|"c), extensionTxt.ToUpper) = -1 Then
                        ' Each row adds a "description|pattern" pair, with the type's ID as the
                        ' description. For example, rows (1, "pdf") and (2, ".txt") give
                        ' "1|*.pdf|2|*.txt" once the leading "|" is removed. An extension already
                        ' listed is skipped.
                        description = description & "|" & id & "|" & extensionTxt
                    End If
                End If
            Next
            'Remove the existing "|" at the beginning of the filter 
            If description.StartsWith("|") Then description = description.Substring(1)
        Catch ex As System.Exception
            'do nothing -- no file filters on error
        End Try


        Return description
    End Function

    ''' <summary>
    ''' Turns a stored extension into a filter pattern: "pdf" and ".txt" give "*.pdf" and "*.txt",
    ''' "*" or "*.*" give "*.*", and an empty value, a trailing dot or a partial wildcard such as
    ''' "do*" gives "".
    ''' </summary>
    Private Shared Function NormalizeExtension(ByVal oriStr As String) As String
        Dim lastStr As String = StringAfterDot(oriStr)
        If lastStr.Contains("*") Then
            'if it contains no other characters after removing Star
            If lastStr.Replace("*", "").Trim.Equals("") Then Return "*.*"
        Else
            'if there is in fact extension after Dot
            If lastStr.Trim.Length > 0 Then Return "*." & lastStr
        End If
        ' An empty result tells GetAttachFileType to skip the row.
        Return ""
    End Function

    ''' <summary>
    ''' Returns the text after the last dot, the whole string when there is no dot, or "" when the
    ''' string ends with a dot; for example "a.b.c" gives "c" and "doc." gives "".
    ''' </summary>
    Private Shared Function StringAfterDot(ByVal oriStr As String) As String
        Dim location As Integer
        location = oriStr.IndexOf(".")
        If location = -1 Then Return oriStr
        ' A dot at the end leaves nothing after it, which the length test catches before
        ' recursing.
        If oriStr.Substring(location).Length > 1 Then
            Return StringAfterDot(oriStr.Substring(location + 1))
        End If
        Return ""
    End Function
End Class
