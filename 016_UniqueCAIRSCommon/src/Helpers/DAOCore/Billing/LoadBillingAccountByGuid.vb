' Reads billing account data by account GUID, either the whole row through a table helper or one
' column as a scalar. The scalar loaders choose their column by overriding SelectClauseFieldList
' and convert the result themselves, so a DBNull result makes CByte or CStr throw
' InvalidCastException.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Helpers.Table

Namespace Helpers.DAOCore.Billing
    Public Class LoadBillingAccountByGuid
        Inherits Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Schema.BillingAccount)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(ByVal p_daoHelper As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoHelper)
        End Sub

        Public Sub New(ByVal p_cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
        End Sub

        ''' <summary>
        ''' Sets parameter 0 and also passes the GUID to LoadTable, then returns the first row's
        ''' values through the Account helper.
        ''' </summary>
        Public Function LoadBillingAccount(accountGuid As Guid) As Table.Billing.Account.FieldValueClass
            m_dbCommand.Parameters(0).Value = accountGuid
            Dim dt As DataTable = MyBase.LoadTable(accountGuid)

            Dim objLocalHelper As New Table.Billing.Account(dt)
            objLocalHelper.SetCurrentRowToFirstRow(True)

            Return objLocalHelper.Values
        End Function
    End Class

    Public Class AccountTypeLoader
        Inherits Root.DAOCore.DAODataCommand.ScalarLoaderByGUID(Of Schema.BillingAccount)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Function LoadAccountType(accountGuid As Guid) As Schema.BillingAccount.Account_Type
            Dim o As Object = MyBase.ExecuteScalar(accountGuid)
            ' CByte of Nothing gives 0. The Byte is then cast to Account_Type without range
            ' checking, so a stored 7 becomes enum value 7 whether or not a member defines it.
            Return CType(CByte(o), Schema.BillingAccount.Account_Type)
        End Function

        Protected Overrides Function SelectClauseFieldList() As String
            Return Sch.Fn(Schema.BillingAccount.Fields.Account_Type)
        End Function
    End Class

    Public Class AccountNumberLoader
        Inherits Root.DAOCore.DAODataCommand.ScalarLoaderByGUID(Of Schema.BillingAccount)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Function LoadAccountNumber(accountGuid As Guid) As String
            Dim o As Object = MyBase.ExecuteScalar(accountGuid)
            ' CStr returns Nothing for Nothing but throws InvalidCastException on DBNull.
            Return CStr(o)
        End Function

        Protected Overrides Function SelectClauseFieldList() As String
            Return Sch.Fn(Schema.BillingAccount.Fields.Account_Number)
        End Function
    End Class

End Namespace
