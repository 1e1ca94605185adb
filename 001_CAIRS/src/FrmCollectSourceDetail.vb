Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions

Public Class FrmCollectSourceDetail


    Public Sub New()
        ' The form's action object is a new CollectSource, cast to IActionBasic for the base
        ' constructor.
        MyBase.New(CType(New CollectSource(), IActionBasic), Nothing, False)

        'Do not move or remove this call.
        InitializeComponent()

        ' This must follow InitializeComponent, because amcSingle is a designer control that does
        ' not exist before that call.
        amcDetails = amcSingle

        FormLayoutVersion = 1

        FormLayoutUltraDockManager = UltraDockManager1

    End Sub

    ''' <summary>
    ''' Custom reporting is set up before the base after-load step runs, and the base result is
    ''' returned unchanged.
    ''' </summary>
    Protected Overloads Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean

        LoadCustomReporting()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function

    Private Sub LoadCustomReporting()
        Dim strDisplayTableName As String = "CollectionSourceRawData"


        cntReportRawData.ShowForExternalIntegration(strDisplayTableName, "CollectSource")


        ' The report receives the detail control's DisplayTable as its primary record data.
        cntReportRawData.ExternalIntegrationPrimaryRecordData = Me.amcDetails.DisplayTable

    End Sub

    Friend Sub ProcessUploadRawFile()
        Dim lstFilePaths As List(Of String) = SelectUploadFiles()

        ' A cancelled dialog yields an empty list, so no progress form opens.
        If lstFilePaths.Count = 0 Then Return

        Dim f As New FrmTransferProgress

        ' UploadRawFilesAsync does the upload and AfterUploadFiles runs afterwards; the selected
        ' paths travel as the process argument.
        f.StartProcess(AddressOf UploadRawFilesAsync, AddressOf AfterUploadFiles, lstFilePaths)
    End Sub

    Private Sub AfterUploadFiles(sender As Object, e As Unique.Tools.AsyncEventArgs)

    End Sub

    Private Sub UploadRawFilesAsync(sender As Object, e As Unique.Tools.AsyncEventArgs)

        ' The upload is tied to the current record through GuidFieldValue, and the file list
        ' reaches DoUpload through e.
        Unique.Framework.Collect.UploadManager.DoUpload(e, GuidFieldValue)
    End Sub


    Private Function SelectUploadFiles() As List(Of String)
        Dim lstFilePaths As New List(Of String)


        Using dlg As New OpenFileDialog
            dlg.Multiselect = True
            dlg.CheckFileExists = True
            dlg.CheckPathExists = True
            dlg.Title = "Select raw file(s) to upload."

            Dim result As DialogResult = dlg.ShowDialog(Me)

            If result = Windows.Forms.DialogResult.OK Then
                ' Multiselect allows several full paths, and CheckFileExists makes the dialog
                ' accept only files that exist.
                lstFilePaths = dlg.FileNames.ToList
            End If
        End Using

        Return lstFilePaths
    End Function
End Class
