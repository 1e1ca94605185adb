Imports Unique.CoreBase

Namespace Helpers.DAOCore.Billing
    ''' <summary>
    ''' Loads the billing cycle plan from the BillingCyclePlan table. Once an account type is given
    ''' (to the constructor or through AccountType) only the cycles of that account type are kept;
    ''' without one every cycle is loaded.
    ''' </summary>
    Public Class CyclePlanLoader
        Inherits Root.DAOCore.DAODataCommand.DataLoaderAllRecords(Of Schema.BillingCyclePlan)

        Private m_accountType As Nullable(Of Schema.BillingAccount.Account_Type)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal p_accountType As Schema.BillingAccount.Account_Type)
            MyBase.New()
            m_accountType = p_accountType
        End Sub

        Public Sub New(ByVal p_daoManager As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoManager)
        End Sub

        Public Property AccountType As Schema.BillingAccount.Account_Type
            Get
                Return m_accountType.GetValueOrDefault
            End Get
            Set(value As Schema.BillingAccount.Account_Type)
                m_accountType = value
            End Set
        End Property

        Public Function Load() As Utility.Billing.BillingCyclePlan
            Return New Utility.Billing.BillingCyclePlan(LoadPlanTable())
        End Function

        ''' <summary>
        ''' Runs the load on the given connection (and its transaction).
        ''' </summary>
        Public Function Load(ByVal p_cnx As Root.DAOCore.IConnectionManager) As Utility.Billing.BillingCyclePlan
            Me.ConnectionManager = p_cnx
            Return Load()
        End Function

        Public Function LoadAsDataSet() As DataSet
            Dim ds As New DataSet
            ds.Tables.Add(LoadPlanTable())
            Return ds
        End Function

        Private Function LoadPlanTable() As DataTable
            Dim dt As DataTable = MyBase.LoadTable()
            If m_accountType.HasValue Then
                For Each dr As DataRow In dt.Select(Sch.Fn(Schema.BillingCyclePlan.Fields.Account_Type) & " <> " & CByte(m_accountType.Value).ToString)
                    dt.Rows.Remove(dr)
                Next
            End If
            Return dt
        End Function
    End Class
End Namespace
