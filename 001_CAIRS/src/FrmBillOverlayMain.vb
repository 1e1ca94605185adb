' Edits a single billing report element and lets the user attach or remove an image and preview
' the element on a bill PDF. The base edit form receives a BillOverlay action section and the
' ribbon from GetSettings. CreateDetailsForm supplies an FrmBillOverlayDetail, which
' FrmOverlayDetail casts back for the image work. Preview first saves all pending changes;
' DoPreview then checks that the element has content for its type, sends the current field values
' to the bill PDF controller and opens the file that comes back.
Imports System.ComponentModel
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Partial Public Class FrmBillOverlayMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' These keys are matched against the clicked tool in ManageCustomActions, so they must equal
    ''' the keys registered in GetSettings.
    ''' </summary>
    Private Class CustomKeys
        Friend Const AttachImage As String = "AttachImage"
        Friend Const RemoveImage As String = "RemoveImage"
        Friend Const Preview As String = "Preview"
    End Class

#Region "Constructors"


    Public Sub New(ByVal p_Callback As Callback)
        MyBase.New(p_Callback, New Unique.CAIRS.Common.Actions.BillOverlay, GetSettings, Nothing)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Settings Function"
    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Billing Report Elements")

        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.AttachImage, "Attach Image", My.Resources.Images.Attach_File_32)
        settings.AddButtonTool(CustomKeys.RemoveImage, "Remove Image", My.Resources.Images.History_32_Delete)
        settings.FinishNewGroup("Images", "Image Attachment")

        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.Preview, "Save and Preview", My.Resources.Images.Bill_Setup_32)
        settings.FinishNewGroup("Preview", "Billing Report Elements Preview")

        Return settings
    End Function
#End Region

#Region "Actions"
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.AttachImage
                AttachImage()
            Case CustomKeys.RemoveImage
                RemoveImage()
            Case CustomKeys.Preview
                Overlay_Preview()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Lets the user pick one existing file, rejects it if it is over the size limit, and reads it
    ''' whole into a byte array. The bare file name and the bytes then go to the detail form. Any
    ''' failure, including the size check, is shown in the error form rather than raised.
    ''' </summary>
    Private Sub AttachImage()

        Try
            Dim ofd As New OpenFileDialog
            ofd.Multiselect = False
            ofd.Title = "Select the image file to attach"
            ofd.CheckFileExists = True
            ofd.Filter = "JPEG image files (*.jpg)|*.jpg|Bitmap Files (*.bmp)|*.bmp|All Files (*.*)|*.*"
            ' Only an explicit Cancel stops here; any other dialog result goes on to open the
            ' chosen file.
            If ofd.ShowDialog(Me) = DialogResult.Cancel Then Return
            Dim f As System.IO.Stream = ofd.OpenFile()

            Try
                Dim fLength As Int64 = f.Length
                ' The limit is 2.9 × 1,048,576 = 3,040,870.4 bytes, so a 3,040,870-byte file is
                ' accepted and a 3,040,871-byte file is rejected. The check also keeps the CInt
                ' below well inside Integer range.
                If fLength > 2.9D * 1024 * 1024 Then Throw New UniqueException("Files larger than 2.9 MB cannot be attached")

                ' The upper bound is the length minus one, so the array holds exactly fLength
                ' bytes; a zero-length file gives an empty array.
                Dim img(CInt(fLength) - 1) As Byte
                f.Read(img, 0, img.Length)

                Dim fileName As String = FileHelperFunctions.GetFileNameFromFullPathAndFile(ofd.FileName)

                FrmOverlayDetail.AttachNewImage(fileName, img)

            Finally
                ' Closes the stream whether the read succeeds or the size check throws.
                f.Close()
            End Try
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

    End Sub

    Private Sub RemoveImage()
        FrmOverlayDetail.RemoveImage()
    End Sub

    ''' <summary>
    ''' Saving comes first, so a failed save stops the preview. Any error from either step is
    ''' wrapped as "Unable to Save" before it is shown, even when the preview is what failed.
    ''' </summary>
    Public Sub Overlay_Preview()
        Try
            SaveAll(False)
            DoPreview()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("Unable to Save", ex))
        End Try
    End Sub


    ''' <summary>
    ''' Column names come from the schema's Fn, and each becomes a model key that holds that
    ''' column's current value from the detail form.
    ''' </summary>
    Private Sub DoPreview()
        Dim overlaySchema As New Unique.CAIRS.Common.Schema.BillOverlay

        Dim GuidField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.GUID)
        Dim contentTypeField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Element_Type)
        Dim fontField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Font_Name)
        Dim fontSizeField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Font_Size)
        Dim fontBoldField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Bold)
        Dim fontItalicField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Italic)
        Dim fontUnderlineField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Underline)
        Dim textField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Text)
        Dim fontColorField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Color)
        Dim imageField As String = overlaySchema.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Image_Binary_Data)


        ' A text element with null text, or an image element with null image data, ends the
        ' preview with a message instead of calling the controller.
        If CType(m_frmDetails(contentTypeField, True), Short) = Unique.CAIRS.Common.Schema.BillOverlay.ElementType.Text Then
            If m_frmDetails(textField, True) Is System.DBNull.Value Then
                DisplayMessage.ShowMessage("Cannot put null string on billing report element")
                Return
            End If
        End If

        If CType(m_frmDetails(contentTypeField, True), Short) = Unique.CAIRS.Common.Schema.BillOverlay.ElementType.Image Then
            If m_frmDetails(imageField, True) Is System.DBNull.Value Then
                DisplayMessage.ShowMessage("Cannot put null image on  billing report element")
                Return
            End If
        End If

        ' An empty GUID goes in the "GUID" entry; the element itself is identified by
        ' BillOverlayGUID together with the IsBillOverlayPreview flag.
        Dim SessionAppForeignGuid As Guid = Guid.Empty

        Dim model As New ModelState("BillExecution.LIST.GetReportAsPDF")
        model.HashTable("GUID") = SessionAppForeignGuid
        model.HashTable("IsBillOverlayPreview") = True
        model.HashTable("BillOverlayGUID") = m_frmDetails.GuidFieldValue
        model.HashTable(GuidField) = m_frmDetails(GuidField, True)

        model.HashTable(contentTypeField) = m_frmDetails(contentTypeField, True)
        model.HashTable(fontField) = m_frmDetails(fontField, True)
        model.HashTable(fontSizeField) = m_frmDetails(fontSizeField, True)

        model.HashTable(fontBoldField) = m_frmDetails(fontBoldField, True)
        model.HashTable(fontItalicField) = m_frmDetails(fontItalicField, True)
        model.HashTable(fontUnderlineField) = m_frmDetails(fontUnderlineField, True)

        model.HashTable(textField) = m_frmDetails(textField, True)
        model.HashTable(fontColorField) = m_frmDetails(fontColorField, True)
        model.HashTable(imageField) = m_frmDetails(imageField, True)

        ' If the transfer reports failure, nothing is opened. On success, the PDF file name and
        ' bytes are read back from the same hash table.
        If WinController.TransferControl(model, Me.FindForm, True) = False Then Exit Sub

        Dim fileName As String = model.HashTable("BillExecution_PDFFileName").ToString
        Dim bytes() As Byte = CType(model.HashTable("BillExecution_PDFBytes"), Byte())

        FileAttachmentControl.OpenFileAttachment(fileName, bytes, Me.FindForm)
    End Sub

#End Region

#Region "FrmEdit Overrides"
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Dim frm As New FrmBillOverlayDetail
        Return frm
    End Function
#End Region

#Region "Properties"

    Private ReadOnly Property FrmOverlayDetail() As FrmBillOverlayDetail
        Get
            ' DirectCast throws if the details form is of another type. CreateDetailsForm always
            ' creates an FrmBillOverlayDetail, which keeps this cast valid.
            Return DirectCast(Me.m_frmDetails, FrmBillOverlayDetail)
        End Get
    End Property
#End Region

End Class
