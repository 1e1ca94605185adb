' Edits a bill overlay record's text and attached image by copying values between the form's field
' indexer and its controls. On load, the stored text has "<br/>" turned into line breaks for the
' text box, and the stored image bytes and file name fill the picture box and banner. Each text
' edit is written back with line breaks turned into "<br/>". AttachNewImage and RemoveImage change
' the preview, both image fields and the banner together.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.WPF
Public Class FrmBillOverlayDetail
    Inherits FrmGenericEditDetails
    ''' <summary>
    ''' True only while LoadDetails_AfterLoad fills the text box, so the TextChanged handler does
    ''' not write the loaded text back into the record.
    ''' </summary>
    Private m_loading As Boolean
#Region "Methods"
    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.BillOverlay, Nothing, False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.amcDetails = amcSubFormDerived

    End Sub
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As System.Guid) As Boolean

        m_loading = True
        Dim bolo As New Unique.CAIRS.Common.Schema.BillOverlay
        Me.UltraTextEditor1.Text = Replace(Me(bolo.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Text, False), True, False).ToString, "<br/>", vbNewLine)
        m_loading = False
        ' Image errors are shown in a dialog, and the base load still runs afterwards.
        Try
            LoadImageControl(Me(bolo.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Image_Binary_Data, False), True, False))
            Dim imageFileName As String = Me(bolo.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Image_File_Name, False), True, False).ToString
            Me.bannerImage.BannerLabelText = "Attached Image - " & imageFileName
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function
    Private Sub UltraTextEditor1_TextChanged(sender As Object, e As EventArgs) Handles UltraTextEditor1.TextChanged
        If m_loading Then Return
        Dim bolo As New Unique.CAIRS.Common.Schema.BillOverlay
        ' For example, "a" & vbNewLine & "b" is stored as "a<br/>b".
        Me(bolo.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Text, False), True, False) = Unique.Utilities.StringManip.StringToDbObject(Replace(Me.UltraTextEditor1.Text, vbNewLine, "<br/>"))
    End Sub
    Friend Sub LoadImageControl(imageBytes As Object)
        Try
            ' DBNull clears the preview; any other value must cast to Byte(), or the wrapped
            ' exception below is raised.
            If imageBytes Is DBNull.Value Then
                Me.picAttachedImage.Image = Nothing
            Else
                Dim byteArray As Byte() = CType(imageBytes, Byte())
                Me.picAttachedImage.Image = Unique.Utilities.ImageConverter.ImageFromByteArray(byteArray)
            End If
        Catch ex As Exception
            Throw New ApplicationException("Error loading image.  The selected image type may not be supported.  Please select a different type of image.", ex)
        End Try
    End Sub
    Friend Sub AttachNewImage(imageFileName As String, imageBytes As Byte())
        Try
            ' The preview is loaded first, so a rejected image throws before either record field
            ' or the banner changes.
            LoadImageControl(imageBytes)
            Dim bolo As New Unique.CAIRS.Common.Schema.BillOverlay
            Me(bolo.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Image_Binary_Data, False), True, False) = imageBytes
            Me(bolo.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Image_File_Name, False), True, False) = imageFileName
            Me.bannerImage.BannerLabelText = "Attached Image - " & imageFileName
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    Friend Sub RemoveImage()
        ' Both image fields are set to DBNull, and the banner drops the file name.
        LoadImageControl(DBNull.Value)
        Dim bolo As New Unique.CAIRS.Common.Schema.BillOverlay
        Me(bolo.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Image_Binary_Data, False), True, False) = DBNull.Value
        Me(bolo.Fn(Unique.CAIRS.Common.Schema.BillOverlay.Fields.Image_File_Name, False), True, False) = DBNull.Value
        Me.bannerImage.BannerLabelText = "Attached Image"
    End Sub

#End Region

End Class
