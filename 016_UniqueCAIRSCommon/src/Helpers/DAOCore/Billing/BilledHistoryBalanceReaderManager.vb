' Wraps a data reader over billed history rows and exposes the current row's columns as typed
' properties. The constructor resolves every column ordinal once from the schema's field names.
' Each property then reads whatever row the reader is on, so callers advance the reader themselves
' and read properties only after a successful Read. GetBalanceSnapshot passes the manager to the
' balance factory, which copies the current row's values into a standalone balance object.
Imports System.Data.Common

Namespace Helpers.DAOCore.Billing
    Public Class BilledHistoryBalanceReaderManager
        Private m_schBill As Schema.BilledHistory
        Private m_readBills As DbDataReader

        Private m_posGuid As Integer
        Private m_posBillingAccountGUID As Integer

        Private m_posPreviousBalance As Integer
        Private m_posTotalAdjustmentCharge As Integer
        Private m_posTotalNonMissionOneTimeCharge As Integer
        Private m_posTotalNonMissionRecurringCharge As Integer
        Private m_posTotalNonMissionCallCharge As Integer
        Private m_posTotalMissionOneTimeCharge As Integer
        Private m_posTotalMissionRecurringCharge As Integer
        Private m_posTotalMissionCallCharge As Integer
        Private m_posTotalPayment As Integer
        Private m_posFiscalYear As Integer

        ''' <summary>
        ''' GetOrdinal throws IndexOutOfRangeException for any of these names that is missing from
        ''' the result set, so the query feeding this reader must select all twelve columns.
        ''' </summary>
        Public Sub New(ByVal p_schBill As Schema.BilledHistory, p_readBills As DbDataReader)
            m_schBill = p_schBill
            m_readBills = p_readBills

            m_posGuid = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.GUID))
            m_posBillingAccountGUID = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.BillingAccountGUID))
            m_posPreviousBalance = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Previous_Balance))
            m_posTotalAdjustmentCharge = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Adjustment_Charge))
            m_posTotalNonMissionCallCharge = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Non_Mission_Funded_Call_Charge))
            m_posTotalNonMissionOneTimeCharge = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge))
            m_posTotalPayment = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Payment))
            m_posTotalNonMissionRecurringCharge = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge))

            m_posTotalMissionOneTimeCharge = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_OneTime_Charge))
            m_posTotalMissionRecurringCharge = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_Recurring_Charge))

            m_posTotalMissionCallCharge = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_Call_Charge))
            m_posFiscalYear = m_readBills.GetOrdinal(m_schBill.Fn(Schema.BilledHistory.Fields.Fiscal_Year))
        End Sub

        ''' <summary>
        ''' FiscalYear, Guid and BillingAccountGUID have no null handling, so a null in those
        ''' columns throws on access.
        ''' </summary>
        Public ReadOnly Property FiscalYear As String
            Get
                Return m_readBills.GetString(m_posFiscalYear)
            End Get
        End Property

        Public ReadOnly Property Guid As Guid
            Get
                Return m_readBills.GetGuid(m_posGuid)
            End Get
        End Property

        Public ReadOnly Property BillingAccountGUID As Guid
            Get
                Return m_readBills.GetGuid(m_posBillingAccountGUID)
            End Get
        End Property

        ''' <summary>
        ''' Turns a database null into 0 so the amount properties never fail on missing totals; it
        ''' is a parameterized read-only property used like a function.
        ''' </summary>
        Private ReadOnly Property GetNullableDecimalValue(position As Integer) As Decimal
            Get
                Return If(m_readBills.IsDBNull(position), 0, m_readBills.GetDecimal(position))
            End Get
        End Property
        Public ReadOnly Property PreviousBalance As Decimal
            Get
                Return GetNullableDecimalValue(m_posPreviousBalance)
            End Get
        End Property
        Public ReadOnly Property TotalAdjustmentCharge As Decimal
            Get
                Return GetNullableDecimalValue(m_posTotalAdjustmentCharge)
            End Get
        End Property
        Public ReadOnly Property TotalNonMissionOneTimeCharge As Decimal
            Get
                Return GetNullableDecimalValue(m_posTotalNonMissionOneTimeCharge)
            End Get
        End Property

        Public ReadOnly Property TotalNonMissionRecurringCharge As Decimal
            Get
                Return GetNullableDecimalValue(m_posTotalNonMissionRecurringCharge)
            End Get
        End Property

        Public ReadOnly Property TotalNonMissionCallCharge As Decimal
            Get
                Return GetNullableDecimalValue(m_posTotalNonMissionCallCharge)
            End Get
        End Property
        Public ReadOnly Property TotalMissionOneTimeCharge As Decimal
            Get
                Return GetNullableDecimalValue(m_posTotalMissionOneTimeCharge)
            End Get
        End Property
        Public ReadOnly Property TotalMissionRecurringCharge As Decimal
            Get
                Return GetNullableDecimalValue(m_posTotalMissionRecurringCharge)
            End Get
        End Property
        Public ReadOnly Property TotalMissionCallCharge As Decimal
            Get
                Return GetNullableDecimalValue(m_posTotalMissionCallCharge)
            End Get
        End Property
        Public ReadOnly Property TotalPayment As Decimal
            Get
                Return GetNullableDecimalValue(m_posTotalPayment)
            End Get
        End Property

        ''' <summary>
        ''' Each call copies the current row into a new balance object, so snapshots taken on
        ''' different rows stay independent of each other and of the reader.
        ''' </summary>
        Public Function GetBalanceSnapshot() As IBilledHistoryBalanceData
            Return BaseBilledHistoryBalance.NewBalanceData(Me)
        End Function

    End Class

End Namespace
