''' <summary>
''' A period of the Bill Certification menu opened (Frm_BillingCombinedCertifiedUncertifiedBillsMenu hands
''' its list row to the details form): the details filter their bill lists by the row's fiscal year and plan.
''' </summary>
Public Class BillCertificationDetailTests

    <Fact>
    Public Sub APeriodRowOfTheListLoadsItsDetails()
        Dim view As New Unique.CAIRS.Common.Schema.View.BillingCertifiedPeriodList
        Dim period As New DataTable(view.ViewName)
        For Each f As Unique.Utilities.DBField In view.ViewFields
            period.Columns.Add(f.NameInView, f.DataType)
        Next
        period.Rows.Add(Guid.NewGuid(), "2027", 12, 1, 12, 31, 0, 1)
        Dim shown As New List(Of String)
        Dim record As CAIRS.DisplayMessage.MessageBoxShownEventHandler = Sub(a) shown.Add(a.Exception?.Message)
        AddHandler CAIRS.DisplayMessage.MessageBoxShown, record
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using details As New CAIRS.Frm_BillingCombinedCertifiedUncertifiedBillsDetail(period.Rows(0))
                Assert.True(details.LoadDetails(Guid.Empty, Guid.Empty))
            End Using
            Assert.DoesNotContain("Error while loading Bill Certification data.", shown)
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            RemoveHandler CAIRS.DisplayMessage.MessageBoxShown, record
        End Try
    End Sub

End Class
