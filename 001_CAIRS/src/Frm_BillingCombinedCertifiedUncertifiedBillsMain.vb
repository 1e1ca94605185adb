' Edit host for bill certification. Its toolbar hides the default delete, save-and-close and
' save-and-new actions. The details form it creates is built from DataRowForSummary, and the row
' is read only when CreateDetailsForm runs. So the row must be set before that point; the combined
' menu sets it between construction and ShowForm.
Imports CAIRS.Cairs
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Clientfacade
Partial Public Class Frm_BillingCombinedCertifiedUncertifiedBillsMain
    Inherits FrmGenericEditMain
    Private m_detailsForm As Frm_BillingCombinedCertifiedUncertifiedBillsDetail

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared so that it can be called inside the MyBase.New argument list.
        MyBase.New(p_callBack, New BillingCertifiedBills(), GetSettings(displayOption), deleteFunction)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim th As New ControlUtilities.UltraToolbar.ToolHelper("Bill Certification", displayOption)
        With th
            .HideDefaultDeleteAction = True
            .HideDefaultSaveAndCloseAction = True
            .HideDefaultSaveAndNewAction = True
        End With
        Return th
    End Function

    Private Class CustomKeys
        Public Const ViewDetails = "ViewDetails"
        ''' <summary>
        ''' This evaluates to "ViewDetails.ShowItem".
        ''' </summary>
        Public Const ViewDetailsItem = ViewDetails + ".ShowItem"
    End Class


    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The reference is kept so that RefreshForm can forward to this details form.
        m_detailsForm = New Frm_BillingCombinedCertifiedUncertifiedBillsDetail(DataRowForSummary)
        Return m_detailsForm
    End Function

    Friend Overrides Sub RefreshForm()
        ' m_detailsForm is Nothing until CreateDetailsForm has run, so this must not be called
        ' before then.
        m_detailsForm.RefreshForm()
    End Sub

    Public Property DataRowForSummary As DataRow

End Class
