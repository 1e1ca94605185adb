' Handles the click events of a note's file attachment area and models each attachment shown
' there. Note-level buttons read a NoteViewModel from the button's DataContext and ask its
' presenter to add a file or a link. Attachment-level buttons read a FileAttachmentModel instead
' and go through its Parent note's presenter to open, copy or delete it. FileAttachmentModel wraps
' either an already stored attachment or a new one, copies its name, size, path and GUID at
' construction, and loads a file-type icon for display.
Imports System.IO
Imports Unique.DTO.Model
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.CUtil
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Interop
Imports System.Windows.Media.Imaging
Imports Unique.Meta.Custom

Namespace Note
    Public Class NoteFileAttachmentControl

#Region " Events "
        Private Sub btnAttachFile_Click(sender As Object, e As RoutedEventArgs)
            popFileAttachment.IsOpen = True 'Vis valgene for når man legger ved filer
        End Sub

        Private Sub btnLinkToFile_Click(sender As Object, e As RoutedEventArgs)
            ' The note comes from the clicked button's DataContext, not from any selection state
            ' in this control.
            Dim selectednote As NoteViewModel = GetNoteFromSender(sender)
            If IsNoteAvailable(selectednote) = False Then
                Return
            End If

            selectednote.Presenter.AddLinkToFile(selectednote)

        End Sub

        Private Sub btnAddFile_Click(sender As Object, e As RoutedEventArgs)
            Dim selectednote As NoteViewModel = GetNoteFromSender(sender)
            If IsNoteAvailable(selectednote) = False Then
                Return
            End If

            selectednote.Presenter.AddFile(selectednote)
        End Sub

        Private Function GetNoteFromSender(sender As Object) As NoteViewModel
            Dim btn As System.Windows.Controls.Button
            ' CType throws if the sender is not a Button; TryCast then yields Nothing when the
            ' DataContext is something other than a note.
            btn = CType(sender, System.Windows.Controls.Button)
            Dim obj As NoteViewModel
            obj = TryCast(btn.DataContext, NoteViewModel)
            Return obj
        End Function

        Private Function IsNoteAvailable(note As NoteViewModel) As Boolean
            If note Is Nothing Then
                ' Tells the user why nothing happened; callers simply return when this is False.
                MsgBox("Unable to locate the reference to the note.", MsgBoxStyle.Exclamation)
                Return False
            End If
            Return True
        End Function

        Private Function GetAttachmentFromSender(sender As Object) As FileAttachmentModel
            Dim btn As System.Windows.Controls.Button
            btn = CType(sender, System.Windows.Controls.Button)
            Dim obj As FileAttachmentModel
            obj = TryCast(btn.DataContext, FileAttachmentModel)
            Return obj
        End Function

        Private Sub btnOpenAttachment_Click(sender As Object, e As RoutedEventArgs)
            Dim selectedattachment As FileAttachmentModel = GetAttachmentFromSender(sender)
            ' Unlike the note buttons, a missing attachment is ignored without a message.
            If selectedattachment Is Nothing Then Return
            Dim parentnote As NoteViewModel = selectedattachment.Parent

            ' False opens the file; btnCopy_Click calls the same method with True.
            parentnote.Presenter.OpenFile(selectedattachment, False)
        End Sub

        Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs)
            Dim selectedattachment As FileAttachmentModel = GetAttachmentFromSender(sender)
            If selectedattachment Is Nothing Then Return
            Dim parentnote As NoteViewModel = selectedattachment.Parent

            parentnote.Presenter.DeleteFile(selectedattachment)
        End Sub

        Private Sub btnCopy_Click(sender As Object, e As RoutedEventArgs)
            Dim selectedattachment As FileAttachmentModel = GetAttachmentFromSender(sender)
            If selectedattachment Is Nothing Then Return
            Dim parentnote As NoteViewModel = selectedattachment.Parent

            parentnote.Presenter.OpenFile(selectedattachment, True)
        End Sub
#End Region

#Region " Constructor "
        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub
#End Region

    End Class

    Public Class FileAttachmentModel
        Public Parent As NoteViewModel 'Notatet som dette underliggende objektet tilhører

        ''' <summary>
        ''' Exactly one of the two wrappers is set, depending on which constructor ran; the other
        ''' stays Nothing.
        ''' </summary>
        Public NewDTO As DTOStateWrapper(Of FileAttachments.DTOBasic)
        Public ExistingDTO As DTOStateWrapper(Of AttachmentListItem)

        Sub New(ByVal p_parent As NoteViewModel, ByVal p_existingDTO As AttachmentListItem)
            Parent = p_parent
            ' Wraps a stored attachment. The display properties below are copied once, so later
            ' changes to the DTO are not reflected.
            ExistingDTO = DTOWrapperFactory.Create(p_existingDTO, False, False, True)
            Me.FileName = ExistingDTO.DTO.FileName
            Me.OriginalFileSize = ExistingDTO.DTO.OriginalFileSize
            Me.ExternalPath = ExistingDTO.DTO.ExternalPath
            Me.FileGuid = ExistingDTO.DTO.GUID
            InitImage()
        End Sub

        Sub New(ByVal p_parent As NoteViewModel, ByVal p_newDTO As FileAttachments.DTOBasic, ByVal isSaved As Boolean)
            Parent = p_parent
            ' Same as the other constructor, except the second flag is Not isSaved, so an unsaved
            ' new attachment is wrapped differently from a saved one.
            NewDTO = DTOWrapperFactory.Create(p_newDTO, Not isSaved, False, True)
            Me.FileName = NewDTO.DTO.FileName
            Me.OriginalFileSize = NewDTO.DTO.OriginalFileSize
            Me.ExternalPath = NewDTO.DTO.ExternalPath
            Me.FileGuid = NewDTO.DTO.GUID
            InitImage()
        End Sub

        Public Property FileGuid As Guid
        Public Property FileName As String
        Public Property OriginalFileSize As Integer
        Public Property ExternalPath As String

#Region " Image-metoder "
        Private Function ConvertIcon(ByVal sysicon As System.Drawing.Icon) As ImageSource
            ' Int32Rect.Empty takes the whole icon, and empty size options keep the icon's own
            ' dimensions.
            Return System.Windows.Interop.Imaging.CreateBitmapSourceFromHIcon(sysicon.Handle, Int32Rect.Empty, BitmapSizeOptions.FromEmptyOptions())
        End Function

        Private Sub InitImage()
            ' Any failure while getting or converting the icon leaves FileImage as Nothing rather
            ' than breaking construction.
            Try
                Dim ico As System.Drawing.Icon = Unique.Utilities.FileHelperFunctions.GetIconForFileType(FileName, True)
                Me.FileImage = ConvertIcon(ico)
            Catch ex As Exception
                FileImage = Nothing
            End Try
        End Sub

        Public Property FileImage As ImageSource
#End Region

        Public Shared Function GetFileSizeText(ByVal originalFileSize As Integer) As String
            Dim fileSizeTxt As String = String.Empty
            ' Zero or negative sizes give an empty string, so nothing is appended to the name.
            If originalFileSize > 0 Then
                If originalFileSize < 1024 Then 'Size less than one KB
                    fileSizeTxt = originalFileSize.ToString & " bytes"
                ElseIf originalFileSize < 1048576 Then 'Size less than one MB
                    ' Example: 1536 bytes gives 1536 / 1024 = 1.5, formatted as 1.5 KB.
                    fileSizeTxt = Format(originalFileSize / 1024, "###.0") + " KB"
                Else
                    ' Example: 2621440 bytes gives 2.5, formatted with two decimals as 2.50 MB.
                    fileSizeTxt = Format(originalFileSize / 1048576, "#,###.00") + " MB"
                End If
                ' The leading space and brackets let the result be appended straight after a file
                ' name, e.g. " (1.5 KB)".
                fileSizeTxt = " (" & fileSizeTxt & ")"
            End If

            Return fileSizeTxt
        End Function

        Public Overrides Function ToString() As String
            ' The file name as returned by the helper, followed by the size text, which is empty
            ' when the size is not positive.
            Dim txt As String = Unique.Utilities.FileHelperFunctions.GetFileNameFromFullPathAndFile(Me.FileName)
            txt = txt & GetFileSizeText(Me.OriginalFileSize)
            Return txt
        End Function

    End Class

End Namespace
