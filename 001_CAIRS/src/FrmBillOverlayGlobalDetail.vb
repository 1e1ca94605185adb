Imports System.ComponentModel
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common

''' <summary>
''' The list of every billing report element (bill overlay) with a PDF preview of the element the
''' user is on, opened by FrmBillOverlayGlobalMain: the elements are edited in the list; Change
''' Font and Attach Image set the font (Font_Name, Font_Size, Font_Style) and the image
''' (Image_Binary_Data, Image_File_Name) of the active element, and every change (unless
''' DisablePreview) asks the bill export for a preview of that element ("BillExecution.LIST.GetReportAsPDF"
''' with IsBillOverlayPreview, as FrmBillOverlayMain's preview does) and shows it beside the list.
''' </summary>
Public Class FrmBillOverlayGlobalDetail
    Inherits FrmGenericListDetails

    Friend WithEvents PdfViewerControl1 As PDFViewerControl
    Private WithEvents m_splitter As Splitter
    Private WithEvents m_bgUpdatePreview As BackgroundWorker
    Private ReadOnly m_fontDialog As New FontDialog With {.ShowEffects = True}
    Private m_needAnotherPreview As Boolean
    Private m_hasPreviewed As Boolean
    Private ReadOnly m_schema As New Schema.BillOverlay

    ''' <summary>When True, changes do not refresh the preview (the main form's "Disable Automatic Preview").</summary>
    Public Property DisablePreview As Boolean

    Public Sub New(ByVal p_actionSet As UniqueActionSet)
        MyBase.New(p_actionSet, True, True)
        PdfViewerControl1 = New PDFViewerControl With {.Name = "PdfViewerControl1", .Dock = DockStyle.Right, .Width = 420, .TemporaryPDFFileNamePrefix = "CAIRS_DOT_NET_BILL_OVERLAY"}
        m_splitter = New Splitter With {.Dock = DockStyle.Right}
        ' Added after the list, so the viewer docks at the right edge and the list fills the rest.
        Me.Controls.Add(m_splitter)
        Me.Controls.Add(PdfViewerControl1)
        m_splitter.BringToFront()
        GridControl1.BringToFront()
    End Sub

    Private Function Fn(ByVal field As Schema.BillOverlay.Fields) As String
        Return m_schema.Fn(field, False)
    End Function

    ''' <summary>The row manager of the element the user is on; a message when none is selected.</summary>
    Private Function ActiveElement() As UniqueRowManager
        Dim rowManager As UniqueRowManager = If(m_treeController Is Nothing, Nothing, m_treeController.ActiveRowManager)
        If rowManager Is Nothing Then
            DisplayMessage.ShowMessage("Select a billing report element first.", MsgBoxStyle.Information, Nothing)
        End If
        Return rowManager
    End Function

#Region "Font and image"

    ''' <summary>Lets the user pick the active element's font; the name, size and style are written to the element.</summary>
    Public Sub ChangeFont()
        Dim element As UniqueRowManager = ActiveElement()
        If element Is Nothing Then Exit Sub
        Dim fontName As String = Unique.Utilities.StringManip.ObjectToString(element(Fn(Schema.BillOverlay.Fields.Font_Name)))
        Dim fontSize As Single = CSng(Unique.Utilities.ConvHelper.TryDecimal(element(Fn(Schema.BillOverlay.Fields.Font_Size)), 0D))
        Dim styleValue As Object = element(Fn(Schema.BillOverlay.Fields.Font_Style))
        Dim fontStyle As Drawing.FontStyle = If(styleValue Is Nothing OrElse styleValue Is DBNull.Value, Drawing.FontStyle.Regular, CType(CInt(styleValue), Drawing.FontStyle))
        If fontName <> String.Empty AndAlso fontSize > 0 Then
            m_fontDialog.Font = New Drawing.Font(fontName, fontSize, fontStyle)
        End If
        If m_fontDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim chosen As Drawing.Font = m_fontDialog.Font
        element.UpdateFieldIfFound(Fn(Schema.BillOverlay.Fields.Font_Name), chosen.Name)
        element.UpdateFieldIfFound(Fn(Schema.BillOverlay.Fields.Font_Size), CSng(chosen.Size))
        element.UpdateFieldIfFound(Fn(Schema.BillOverlay.Fields.Font_Style), CInt(chosen.Style))
        DoPDFPreview()
    End Sub

    ''' <summary>Attaches an image file (at most 2.9 MB) to the active element.</summary>
    Public Sub AttachImage()
        Dim element As UniqueRowManager = ActiveElement()
        If element Is Nothing Then Exit Sub
        Try
            Using ofd As New OpenFileDialog
                ofd.Multiselect = False
                ofd.Title = "Select the image file to attach"
                ofd.CheckFileExists = True
                ofd.Filter = "JPEG image files (*.jpg)|*.jpg|Bitmap Files (*.bmp)|*.bmp|All Files (*.*)|*.*"
                If ofd.ShowDialog(Me) = DialogResult.Cancel Then Return
                Dim info As New IO.FileInfo(ofd.FileName)
                If info.Length > 2.9D * 1024 * 1024 Then Throw New Unique.Utilities.UniqueException("Files larger than 2.9 MB cannot be attached")
                Dim bytes As Byte() = IO.File.ReadAllBytes(ofd.FileName)
                ' Decoding first rejects a file that is no image before the element changes.
                Using Unique.Utilities.ImageConverter.ImageFromByteArray(bytes)
                End Using
                element.UpdateFieldIfFound(Fn(Schema.BillOverlay.Fields.Image_Binary_Data), bytes)
                element.UpdateFieldIfFound(Fn(Schema.BillOverlay.Fields.Image_File_Name), info.Name)
            End Using
            DoPDFPreview()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

#End Region

#Region "Preview"

    Private Sub m_treeController_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeController.AfterDataLoaded
        DoPDFPreview()
    End Sub

    Private Sub m_treeController_RowSelected(sender As Object) Handles m_treeController.RowSelected
        DoPDFPreview()
    End Sub

    Private Sub m_treeController_AfterDataChanged() Handles m_treeController.AfterDataChanged
        DoPDFPreview()
    End Sub

    ''' <summary>
    ''' Asks the bill export for a preview of the active element (unless DisablePreview and not
    ''' forcePreview). One request runs at a time; a change made meanwhile asks again when it ends.
    ''' </summary>
    Public Sub DoPDFPreview(Optional ByVal forcePreview As Boolean = False)
        If DisablePreview AndAlso Not forcePreview Then Exit Sub
        If m_treeController Is Nothing Then Exit Sub
        Dim element As UniqueRowManager = m_treeController.ActiveRowManager
        If element Is Nothing Then Exit Sub
        If m_bgUpdatePreview IsNot Nothing Then
            m_needAnotherPreview = True
            Exit Sub
        End If

        Dim model As New Unique.Utilities.ModelState("BillExecution.LIST.GetReportAsPDF")
        model.HashTable("GUID") = Guid.Empty
        model.HashTable("IsBillOverlayPreview") = True
        model.HashTable("BillOverlayGUID") = element(Fn(Schema.BillOverlay.Fields.GUID))
        For Each field As Schema.BillOverlay.Fields In [Enum].GetValues(GetType(Schema.BillOverlay.Fields))
            Dim value As Object = element(Fn(field))
            If value IsNot Nothing Then model.HashTable(Fn(field)) = value
        Next

        m_bgUpdatePreview = New BackgroundWorker
        m_bgUpdatePreview.RunWorkerAsync(model)
    End Sub

    Private Sub m_bgUpdatePreview_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles m_bgUpdatePreview.DoWork
        Dim model As Unique.Utilities.ModelState = DirectCast(e.Argument, Unique.Utilities.ModelState)
        WinController.TransferControl(model)
        e.Result = model
    End Sub

    Private Sub m_bgUpdatePreview_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles m_bgUpdatePreview.RunWorkerCompleted
        If Me.IsDisposed Then Exit Sub
        Try
            If e.Error IsNot Nothing Then
                PdfViewerControl1.ShowExceptionInBrowser(e.Error)
            Else
                Dim model As Unique.Utilities.ModelState = DirectCast(e.Result, Unique.Utilities.ModelState)
                If model.Exception IsNot Nothing Then
                    PdfViewerControl1.ShowExceptionInBrowser(model.Exception)
                Else
                    Dim bytes() As Byte = DirectCast(model.HashTable("BillExecution_PDFBytes"), Byte())
                    PdfViewerControl1.DoUpdate(bytes, If(m_hasPreviewed, 3000, 100))
                    m_hasPreviewed = True
                End If
            End If
        Catch ex As Exception
            PdfViewerControl1.ShowExceptionInBrowser(ex)
        Finally
            m_bgUpdatePreview.Dispose()
            m_bgUpdatePreview = Nothing
        End Try
        If m_needAnotherPreview Then
            m_needAnotherPreview = False
            DoPDFPreview()
        End If
    End Sub

    Private Sub PdfViewerControl1_OnException(exception As Exception) Handles PdfViewerControl1.OnException
        PdfViewerControl1.ShowExceptionInBrowser(exception)
    End Sub

#End Region

End Class
