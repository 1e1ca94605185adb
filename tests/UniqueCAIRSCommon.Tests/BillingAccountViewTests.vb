Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Billing account views created on the stand-in from their classes' SQL, over plain tables that
''' hold the columns the views read.
''' </summary>
Public Class BillingAccountViewTests
    Implements IClassFixture(Of StandInDatabase)

    Private ReadOnly m_db As StandInDatabase

    Public Sub New(ByVal db As StandInDatabase)
        m_db = db
    End Sub

    Private Function Execute(ByVal sql As String) As Object
        Return StandInDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    ''' <summary>
    ''' A bill whose previous balance less payments plus adjustments comes to 10 below zero was
    ''' paid in full: its due date is the account's last full payment date.
    ''' </summary>
    <Fact>
    Public Sub AFullyPaidBillGivesItsDueDate()
        Dim account As Guid = Guid.NewGuid()
        Execute(String.Format("CREATE TABLE PortalConsolidatedCharges (BillingAccountGUID uniqueidentifier NOT NULL, Due_Date datetime NULL,
            Previous_Balance decimal(18, 2) NULL, Total_Payment decimal(18, 2) NULL, Total_Adjustment_Charge decimal(18, 2) NULL);
            INSERT INTO PortalConsolidatedCharges VALUES ('{0}', '2026-03-15', 100, 120, 10), ('{0}', '2026-04-15', 100, 80, 0)", account))
        m_db.CreateView(New View.AcctLastFullPaymentDate)

        Assert.Equal(CObj(New Date(2026, 3, 15)), Execute(String.Format("SELECT Last_Full_Payment_Date FROM AcctLastFullPaymentDate WHERE BillingAccountGUID = '{0}'", account)))
    End Sub

    ''' <summary>
    ''' A change requested for the same day as the last applied one but not yet applied leaves the
    ''' account's status at the applied change.
    ''' </summary>
    <Fact>
    Public Sub APendingChangeOnTheDayOfTheLastAppliedOneIsNotTheStatus()
        Dim account As Guid = Guid.NewGuid()
        Execute(String.Format("CREATE TABLE AccountStatusManagement (GUID uniqueidentifier NOT NULL PRIMARY KEY, BillingAccountGUID uniqueidentifier NOT NULL,
            Status tinyint NOT NULL, Date_Requested datetime NOT NULL, Date_Applied datetime NULL);
            INSERT INTO AccountStatusManagement VALUES ('{1}', '{0}', 2, '2026-05-04', NULL), ('{2}', '{0}', 1, '2026-05-04', '2026-05-04')", account, Guid.NewGuid(), Guid.NewGuid()))
        m_db.CreateView(New View.BillingAccountStatus)

        Assert.Equal(CObj(CByte(1)), Execute(String.Format("SELECT Status FROM BillingAccountStatus WHERE BillingAccountGUID = '{0}'", account)))
    End Sub

End Class
