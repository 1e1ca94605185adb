' Holds one statement's balance figures from a billed history record and derives the amount due
' from them. BaseBilledHistoryBalance keeps separate mission-funded and non-mission-funded charge
' totals, payments net of adjustments, the previous balance, the account and the fiscal year. The
' two subclasses fill these fields from a History helper's current row or from a
' BilledHistoryBalanceReaderManager's current row, and both are created through the shared
' NewBalanceData overloads. Neither constructor sets the mission-funded flag, so it must be set
' through SetIsMissionFundedReimbursable before Charges or BalanceDue are read. A statement's
' previous balance can be seeded from the prior statement's figures.
Option Explicit On
Option Strict On

Namespace Helpers.DAOCore.Billing

    Public MustInherit Class BaseBilledHistoryBalance
        Implements IBilledHistoryBalanceData
        Protected m_NonMissionFundedCharges As Decimal
        Protected m_MissionFundedCharges As Decimal
        Protected m_paymentsAndAdjustments As Decimal
        Protected m_PreviousBalance As Decimal
        Protected m_isMissionFundedReimbursable As Boolean
        Protected m_billingAccountGuid As Guid
        Protected m_FiscalYear As String

        ''' <summary>
        ''' The overloads pick the concrete type by argument type; because both subclass
        ''' constructors are Friend, code outside the assembly creates instances through here.
        ''' </summary>
        Public Shared Function NewBalanceData(billedHistoryHelper As Helpers.Billing.History) As IBilledHistoryBalanceData
            Return New BilledHistoryBalanceFromHelper(billedHistoryHelper)
        End Function

        Public Shared Function NewBalanceData(myReader As BilledHistoryBalanceReaderManager) As IBilledHistoryBalanceData
            Return New BilledHistoryBalanceFromReader(myReader)
        End Function

        Protected Friend Sub New()
        End Sub
        ''' <summary>
        ''' Picks one of the two charge totals by the flag; the other total is kept but never added
        ''' in. While the flag is unset, the non-mission-funded total is used.
        ''' </summary>
        Public ReadOnly Property Charges As Decimal Implements IBilledHistoryBalanceData.Charges
            Get
                If IsMissionFundedReimbursable Then
                    Return m_MissionFundedCharges
                Else
                    Return m_NonMissionFundedCharges
                End If

            End Get
        End Property
        Public ReadOnly Property PaymentsAndAdjustments As Decimal Implements IBilledHistoryBalanceData.PaymentsAndAdjustments
            Get
                Return m_paymentsAndAdjustments
            End Get
        End Property

        Public ReadOnly Property PreviousBalance As Decimal Implements IBilledHistoryBalanceData.PreviousBalance
            Get
                Return m_PreviousBalance
            End Get
        End Property

        Public ReadOnly Property IsMissionFundedReimbursable As Boolean Implements IBilledHistoryBalanceData.IsMissionFundedReimbursable
            Get
                Return m_isMissionFundedReimbursable
            End Get
        End Property

        Public ReadOnly Property BillingAccountGuid As Guid Implements IBilledHistoryBalanceData.BillingAccountGuid
            Get
                Return m_billingAccountGuid
            End Get
        End Property

        ''' <summary>
        ''' Example: one-time 40, recurring 50 and call 10 give 100.
        ''' </summary>
        Protected Function CalculateTotalCharges(totalOneTimeCharge As Decimal, totalRecurringCharge As Decimal, totalCallCharge As Decimal) As Decimal
            Return totalOneTimeCharge + totalRecurringCharge + totalCallCharge
        End Function

        ''' <summary>
        ''' Adjustments are subtracted from payments, so a payment of 30 with an adjustment of 10
        ''' gives 20, and BalanceDue ends 10 higher than with the payment alone.
        ''' </summary>
        Protected Function CalculatePaymentsAndAdjustments(totalPayment As Decimal, totalAdjustment As Decimal) As Decimal
            Return totalPayment - totalAdjustment
        End Function

        ''' <summary>
        ''' Carries forward the prior statement's amount due, computed exactly as BalanceDue and
        ''' using that statement's own mission-funded flag. Example: previous 50, charges 100 and
        ''' payments-and-adjustments 20 give 130.
        ''' </summary>
        Public Sub SetPreviousBalanceFromLastStatement(p_lastStatement As IBilledHistoryBalanceData) Implements IBilledHistoryBalanceData.SetPreviousBalanceFromLastStatement
            m_PreviousBalance = p_lastStatement.PreviousBalance + p_lastStatement.Charges - p_lastStatement.PaymentsAndAdjustments
        End Sub

        Public Sub SetPreviousBalanceToZero() Implements IBilledHistoryBalanceData.SetPreviousBalanceToZero
            m_PreviousBalance = 0D
        End Sub

        Public Sub SetIsMissionFundedReimbursable(isMissionFundedReimbursable As Boolean) Implements IBilledHistoryBalanceData.SetIsMissionFundedReimbursable
            m_isMissionFundedReimbursable = isMissionFundedReimbursable
        End Sub

        ''' <summary>
        ''' Example: charges 100, previous balance 130, and payments 30 less adjustments 10 give 100
        ''' + 130 - 20 = 210.
        ''' </summary>
        Public ReadOnly Property BalanceDue As Decimal Implements IBilledHistoryBalanceData.BalanceDue
            Get
                Return Charges + PreviousBalance - PaymentsAndAdjustments
            End Get
        End Property
        Public ReadOnly Property FiscalYear As String Implements IBilledHistoryBalanceData.FiscalYear
            Get
                Return m_FiscalYear
            End Get
        End Property

    End Class

    Public Class BilledHistoryBalanceFromHelper
        Inherits BaseBilledHistoryBalance
        ''' <summary>
        ''' When the helper has no current row, every field keeps its default: zero amounts, a
        ''' default Guid, a false flag and no fiscal year.
        ''' </summary>
        Friend Sub New(billedHistoryHelper As Helpers.Billing.History)

            If billedHistoryHelper.CurrentRow Is Nothing Then
                Return
            End If

            m_NonMissionFundedCharges = CalculateTotalNonMissionFundedCharges(billedHistoryHelper)
            m_MissionFundedCharges = CalculateTotalMissionFundedCharges(billedHistoryHelper)
            m_paymentsAndAdjustments = CalculatePaymentsAndAdjustments(billedHistoryHelper)
            ' Null amounts on the helper count as zero, both here and in the charge helpers below.
            m_PreviousBalance = billedHistoryHelper.PreviousBalance.GetValueOrDefault(0D)
            m_billingAccountGuid = billedHistoryHelper.BillingAccountGUID
            m_FiscalYear = billedHistoryHelper.FiscalYear
        End Sub

        Private Function CalculateTotalNonMissionFundedCharges(billedHistoryHelper As Helpers.Billing.History) As Decimal
            Return CalculateTotalCharges(billedHistoryHelper.NonMissionFundedOneTimeCharge.GetValueOrDefault(0D),
                                         billedHistoryHelper.NonMissionFundedRecurringCharge.GetValueOrDefault(0D),
                                         billedHistoryHelper.NonMissionFundedCallCharge.GetValueOrDefault(0D))
        End Function

        Private Function CalculateTotalMissionFundedCharges(billedHistoryHelper As Helpers.Billing.History) As Decimal
            Return CalculateTotalCharges(billedHistoryHelper.MissionFundedOneTimeCharge.GetValueOrDefault(0D),
                                         billedHistoryHelper.MissionFundedRecurringCharge.GetValueOrDefault(0D),
                                         billedHistoryHelper.MissionFundedCallCharge.GetValueOrDefault(0D))
        End Function

        ''' <summary>
        ''' Overloads the base method by parameter type and forwards the helper's nullable totals,
        ''' each defaulted to zero.
        ''' </summary>
        Private Overloads Function CalculatePaymentsAndAdjustments(billedHistoryHelper As Helpers.Billing.History) As Decimal
            Return CalculatePaymentsAndAdjustments(billedHistoryHelper.TotalPayment.GetValueOrDefault(0D), billedHistoryHelper.TotalAdjustmentCharge.GetValueOrDefault(0D))
        End Function
    End Class

    Public Class BilledHistoryBalanceFromReader
        Inherits BaseBilledHistoryBalance
        ''' <summary>
        ''' Copies every value out of the reader's current row at construction, so the object stays
        ''' valid after the reader moves on. The reader must already be positioned on a row.
        ''' </summary>
        Friend Sub New(myReader As BilledHistoryBalanceReaderManager)
            m_NonMissionFundedCharges = CalculateNonMissionTotalCharges(myReader)
            m_MissionFundedCharges = CalculateMissionTotalCharges(myReader)
            m_paymentsAndAdjustments = CalculatePaymentsAndAdjustments(myReader)
            m_PreviousBalance = myReader.PreviousBalance
            m_billingAccountGuid = myReader.BillingAccountGUID
            m_FiscalYear = myReader.FiscalYear
        End Sub
        Private Function CalculateNonMissionTotalCharges(myReader As BilledHistoryBalanceReaderManager) As Decimal
            Return CalculateTotalCharges(myReader.TotalNonMissionOneTimeCharge, myReader.TotalNonMissionRecurringCharge, myReader.TotalNonMissionCallCharge)
        End Function

        Private Function CalculateMissionTotalCharges(myReader As BilledHistoryBalanceReaderManager) As Decimal
            Return CalculateTotalCharges(myReader.TotalMissionOneTimeCharge, myReader.TotalMissionRecurringCharge, myReader.TotalMissionCallCharge)
        End Function

        Private Overloads Function CalculatePaymentsAndAdjustments(myReader As BilledHistoryBalanceReaderManager) As Decimal
            Return CalculatePaymentsAndAdjustments(myReader.TotalPayment, myReader.TotalAdjustmentCharge)
        End Function
    End Class
End Namespace
