' Members that the classes of View.FundedProgramAccountBalances.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear
            Public Const ViewNameShared As String = "CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear"
            Private m_DbFields As DBFieldCollection

            ' The view pairs billed customer codes and accounts with the expected ones, so it
            ' belongs to the account and customer code action classes.
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim retVal As New Meta.DBSchema.MetaSchemaProperties
                retVal.ActionClass.Add("BillingAccount")
                retVal.ActionClass.Add("BillingCustomerCode")
                Return retVal
            End Function
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingAccountByFundedProgram
            Public Const ViewNameShared As String = "BillingAccountByFundedProgram"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
