''' <summary>
''' A period of the Bill Certification menu opened (Frm_BillingCombinedCertifiedUncertifiedBillsMenu hands
''' its list row to the details form): the details filter their bill lists by the row's fiscal year and plan.
''' </summary>
Public Class BillCertificationDetailTests

    ''' <summary>
    ''' Runs in an application domain of its own: the details' bill lists go through the facade, whose SOAP client
    ''' turns the domain's configuration to the machine's under Mono, which the start's test (StartupManagerTests) must not meet.
    ''' </summary>
    Public Class PeriodDetails
        Inherits MarshalByRefObject

        ''' <summary>Loads the details of a row of the period list's view; True when they loaded without an error.</summary>
        Public Function Load() As Boolean
            CAIRS.UICore.CoreSettingsManager.Initialize()
            Unique.Base.Gateway.Settings.UseWebService = False
            CAIRS.DisplayMessage.SuppressMessages = True
            Dim view As New Unique.CAIRS.Common.Schema.View.BillingCertifiedPeriodList
            Dim period As New DataTable(view.ViewName)
            For Each f As Unique.Utilities.DBField In view.ViewFields
                period.Columns.Add(f.NameInView, f.DataType)
            Next
            period.Rows.Add(Guid.NewGuid(), "2027", 12, 1, 12, 31, 0, 1)
            Using details As New CAIRS.Frm_BillingCombinedCertifiedUncertifiedBillsDetail(period.Rows(0))
                Return details.LoadDetails(Guid.Empty, Guid.Empty)
            End Using
        End Function
    End Class

    <Fact>
    Public Sub APeriodRowOfTheListLoadsItsDetails()
        Dim domain As AppDomain = AppDomain.CreateDomain("Period details", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Dim details = DirectCast(domain.CreateInstanceAndUnwrap(GetType(PeriodDetails).Assembly.FullName, GetType(PeriodDetails).FullName), PeriodDetails)
            Assert.True(details.Load())
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

End Class
