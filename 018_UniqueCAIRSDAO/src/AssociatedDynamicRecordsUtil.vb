Imports System.Data.Common

Namespace Global.Unique.Framework.Account.Data

    ''' <summary>
    ''' The database utility "Create associated account records" (BillingAccount.UPDATE.CreateAssociatedDynamicRecords):
    ''' when moving to dynamic billing, gives every billing account the records dynamic billing reads
    ''' it through: a customer code (named by the account number) and its customer code account
    ''' association, a funded program (named by the account number, mission funded as the account) and
    ''' its funded program account association, and a customer code billed assignment association for
    ''' each billed assignment account of the account. Billed assignment accounts closed before the
    ''' date given get none. Records that exist already are kept; running it again adds nothing.
    ''' </summary>
    Public Class AssociatedDynamicRecordsUtil
        Implements IDisposable

        Private ReadOnly m_helper As New Global.Unique.CAIRS.DAO.DAOHelper(Nothing, Nothing, Nothing)

        Private Shared ReadOnly Statements As String() = {
            "INSERT INTO BillingCustomerCode (GUID, Customer_Code, Customer_Name, Allow_Call_Charge_Selection, Allow_One_Time_Charge_Selection, Allow_Recurring_Charge_Selection) " &
            "SELECT NEWID(), ba.Account_Number, ba.Account_Number, ba.Allow_Call_Charges, ba.Allow_One_Time_Charges, ba.Allow_Recurring_Charges FROM BillingAccount ba " &
            "WHERE NOT EXISTS (SELECT 1 FROM CustomerCodeAccountAssoc cca WHERE cca.BillingAccountGUID = ba.GUID) " &
            "AND NOT EXISTS (SELECT 1 FROM BillingCustomerCode cc WHERE cc.Customer_Code = ba.Account_Number)",
            "INSERT INTO CustomerCodeAccountAssoc (GUID, CustomerCodeGUID, Customer_Account_Status, BillingAccountGUID) " &
            "SELECT NEWID(), cc.GUID, 0, ba.GUID FROM BillingAccount ba INNER JOIN BillingCustomerCode cc ON cc.Customer_Code = ba.Account_Number " &
            "WHERE NOT EXISTS (SELECT 1 FROM CustomerCodeAccountAssoc cca WHERE cca.BillingAccountGUID = ba.GUID)",
            "INSERT INTO BillingFundedProgram (GUID, Funded_Program, Mission_Funded) " &
            "SELECT NEWID(), ba.Account_Number, ba.Mission_Funded FROM BillingAccount ba " &
            "WHERE NOT EXISTS (SELECT 1 FROM BillingFundedProgramAccountAssoc fpa WHERE fpa.BillingAccountGUID = ba.GUID) " &
            "AND NOT EXISTS (SELECT 1 FROM BillingFundedProgram fp WHERE fp.Funded_Program = ba.Account_Number)",
            "INSERT INTO BillingFundedProgramAccountAssoc (GUID, FundedProgramGUID, BillingAccountGUID, Allotment, Available_Allotment) " &
            "SELECT NEWID(), fp.GUID, ba.GUID, 0, 0 FROM BillingAccount ba INNER JOIN BillingFundedProgram fp ON fp.Funded_Program = ba.Account_Number " &
            "WHERE NOT EXISTS (SELECT 1 FROM BillingFundedProgramAccountAssoc fpa WHERE fpa.BillingAccountGUID = ba.GUID)",
            "INSERT INTO CustomerCodeBilledAssignmentAssoc (GUID, ChargeType, SiteGUID, SubscriberGUID, OrganizationGUID, CustomerCodeGUID, BilledAssignmentGUID, Billing_Start_Date, Billing_End_Date) " &
            "SELECT NEWID(), baa.ChargeType, baa.SiteGUID, baa.SubscriberGUID, baa.OrganizationGUID, cca.CustomerCodeGUID, baa.BilledAssignmentGUID, baa.Billing_Start_Date, baa.Billing_End_Date " &
            "FROM BilledAssignmentAccounts baa INNER JOIN CustomerCodeAccountAssoc cca ON cca.BillingAccountGUID = baa.BillingAccountGUID " &
            "WHERE (baa.Billing_End_Date IS NULL OR baa.Billing_End_Date >= @FromDate) " &
            "AND NOT EXISTS (SELECT 1 FROM CustomerCodeBilledAssignmentAssoc x WHERE x.BilledAssignmentGUID = baa.BilledAssignmentGUID AND x.ChargeType = baa.ChargeType AND x.CustomerCodeGUID = cca.CustomerCodeGUID)"
        }

        ''' <summary>
        ''' Creates the records in one transaction and returns how many it created.
        ''' </summary>
        Public Function getBillingAccount(ByVal fromDate As Date) As Integer
            Dim db = m_helper.DB
            Dim count As Integer = 0
            Using connection As DbConnection = db.CreateConnection()
                connection.Open()
                Using transaction As DbTransaction = connection.BeginTransaction()
                    For Each sql As String In Statements
                        Using command As DbCommand = db.GetSqlStringCommand(sql)
                            If sql.Contains("@FromDate") Then db.AddInParameter(command, "@FromDate", DbType.DateTime, fromDate)
                            count += db.ExecuteNonQuery(command, transaction)
                        End Using
                    Next
                    transaction.Commit()
                End Using
            End Using
            Return count
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_helper.Dispose()
        End Sub

    End Class

End Namespace
