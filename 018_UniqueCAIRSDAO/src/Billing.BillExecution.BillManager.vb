' Holds the billing state of one account's bill run on top of the base bill-history record: it
' adds the account's status and mission-funded flag, an end-of-day bill-to date, a column-name
' indexer and a display string for the billing period. Recurring billing reads
' IsAccountMissionFunded; an item counts as reimbursable only when this flag and the item's own
' mission funding are both true, unless a type-of-service override replaces the decision.
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.CoreBase.DateRange
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.CoreBase
Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.DAO.BillingExpenseEnum
Imports Unique.Utilities.Search


Partial Friend Class BillExecution
    Inherits DAOBase

    Partial Private Class BillHistoryRecord
        Inherits Common.Helpers.Billing.History

        'Indicates the account status (open/closed)
        Private m_accountStatus As Common.Schema.BillingAccount.Status
        Private m_isAccountFunded As Boolean

        Public Sub New(ByVal dtBillHistory As DataTable)
            MyBase.New(dtBillHistory, True)

            ' Starts as a fresh BillingRange rather than Nothing.
            FiscalYearRange = New Common.Helpers.DAOCore.Billing.BillingRange

        End Sub

        Friend Property AccountStatus() As Common.Schema.BillingAccount.Status
            Get
                Return m_accountStatus
            End Get
            Set(ByVal value As Common.Schema.BillingAccount.Status)
                m_accountStatus = value
            End Set
        End Property

        Friend Property IsAccountMissionFunded() As Boolean
            Get
                Return m_isAccountFunded
            End Get
            Set(value As Boolean)
                m_isAccountFunded = value
            End Set
        End Property


        Friend ReadOnly Property EndOfDayBillToDate() As Date
            Get
                Dim dt As Date
                ' With BillToDate at midnight of day D, adding a day gives midnight of D+1, and
                ' subtracting one second gives 23:59:59 on D; a time part already on BillToDate
                ' shifts the result by that much.
                dt = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, MyBase.BillToDate)
                Return DateAdd(Microsoft.VisualBasic.DateInterval.Second, -1, dt)
            End Get
        End Property

        ''' <summary>
        ''' Default indexer, so record(field) returns the schema column name for a BilledHistory
        ''' field.
        ''' </summary>
        Default Friend ReadOnly Property Fn(ByVal whichField As Common.Schema.BilledHistory.Fields) As String
            Get
                Return MyBase.SchemaRef.Fn(whichField, False)
            End Get
        End Property

#Region " Billing Executions History Billing Period Formatting "

        ''' <summary>
        ''' current bill period for the current account.
        ''' </summary>
        ''' <value>String.</value>
        Friend ReadOnly Property BillingPeriod() As String
            Get
                ' Both dates use the current culture's short date format.
                Return MyBase.BillFromDate.ToShortDateString & " to " & MyBase.BillToDate.ToShortDateString
            End Get
        End Property

#End Region

    End Class



End Class
