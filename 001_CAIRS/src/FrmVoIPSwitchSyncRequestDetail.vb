' Shows a switch sync request's details and, after the request record loads, fetches its linked
' history record asynchronously. The history GUID read from the main detail control chooses the
' path. An empty GUID sets an explanatory message on the history control and sends no query.
' Otherwise a SwitchSyncHistory.SELECT request is sent, and its callback fills the history control
' and the description box.
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.Exceptions
Imports Unique.Utilities
Imports System.Windows.Forms
Imports Unique.CoreBase.Root.Interfaces

Public Class FrmVoIPSwitchSyncRequestDetail

    Public Sub New()
        MyBase.New(New SwitchSyncRequest, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Initialize our primary amc.
        amcDetails = amcMain
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        LoadHistoryAsync()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private Sub LoadHistoryAsync()
        Dim ms As ModelState

        Dim guidHistory As Guid = GuidHelper.ObjectToGuid(amcDetails.CurrentFieldValue("SwitchSyncHistoryGUID"))

        If guidHistory = Guid.Empty Then
            If amcDetails.IsNewRecord Then
                amcHistory.LoadException = _
                    New InformationMessageException( _
                        String.Format("This request will run the next time the related CES process runs, " & _
                                      "unless the {0} is set to a future time.", _
                                      StringManip.RemoveUnderscoresFromText("Schedule_Date_and_Time")))
            Else
                amcHistory.LoadException = _
                    New InformationMessageException("Process not yet started.  No history available.")
            End If
        End If

        ' With no history GUID nothing is queried, so the description box keeps its current text.
        If guidHistory = Guid.Empty Then Return

        ms = New ModelState("SwitchSyncHistory.SELECT")
        ms.HashTable("GUID") = guidHistory
        WinController.TransferControlAsync(ms, New TransferControlAsyncCompleted(AddressOf LoadHistoryAsyncComplete))
    End Sub

    Private Sub LoadHistoryAsyncComplete(ByVal sender As Object, ByVal ms As ModelState)
        amcHistory.Initialize(ms)

        ' If the returned model state did not initialize the history control, fixed fallback text
        ' is shown instead.
        If amcHistory.DataInitialized Then
            txtDescription.Text = StringManip.ObjectToString(amcHistory.CurrentFieldValue("Status_Message"))
        Else
            txtDescription.Text = "(No history available)"
        End If
    End Sub

End Class
