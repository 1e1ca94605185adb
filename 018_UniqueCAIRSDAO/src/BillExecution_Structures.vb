' Builds the charge and balance summary blocks of a bill's PDF report and passes other report
' sections to exportable objects. Each summary method adds a band to m_docSectionPDF holding a
' bold heading and a two-column grid that starts with a blank row. It fills label/amount rows
' through AddRowToGrid and closes the band with AddBandLine. When m_isOverlayPreview is set, fixed
' sample amounts are written instead of reading the bill. Otherwise amounts come from nullable
' fields of m_billWithBalance, and the account type in m_helpBillRecord picks the labels and the
' sign of totals, so those fields and the filtered call-charge fields must be loaded before any
' method here runs.
Imports Unique.CAIRS.Common.Schema

Partial Class BillExecution
    Inherits DAOBase

#Region "BillExportManager"
    Partial Friend Class BillExportManager
        Inherits Common.ExportBase.UniqueExportBase


        ''' <summary>
        ''' Writes the non-reimbursable block. A row is added, and counted in the running total,
        ''' only for a charge part that has a value. Personal accounts then get the sum as the
        ''' amount due. Other accounts get it negated as funding remaining.
        ''' </summary>
        Private Sub ExportToReportObject_DoExport_NonMissionFundedChargeSummary_MissionFundedReimbursable()
            Dim myBand = m_docSectionPDF.AddBand
            Dim myText = myBand.AddText
            ' The heading uses an 11-point bold heading font, while grid text further down uses a
            ' 7.5-point report font.
            myText.Style = Common.Display.FontManager.ApplyStandardHeadingFont(11, System.Drawing.FontStyle.Bold)
            myText.AddContent("Non-Reimbursable Charge Summary")

            Dim myGrid = myBand.AddGrid
            myGrid.Borders = New Infragistics.Documents.Report.Borders()

            ' The first column holds labels and the second holds amounts; every AddRowToGrid call
            ' in this method passes its two cells in that order.
            Dim myGridColumn1 = myGrid.AddColumn

            'ChargeSummaryTypeAcct
            myGridColumn1.Width = New Infragistics.Documents.Report.FixedWidth(120)
            Dim myGridColumn2 = myGrid.AddColumn
            myGridColumn2.Width = New Infragistics.Documents.Report.FixedWidth(55)

            ' Both styles are built once and shared by every row in this block.
            Dim NotBoldStyle = Common.Display.FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Regular)
            Dim BoldStyle = Common.Display.FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Bold)
            'blank
            myGrid.AddRow.AddCell.AddText.AddContent(" "c)
            ' The preview rows use pre-formatted sample strings whose total agrees with the rows:
            ' 25.00 + 140.00 + 20.30 = 185.30. This path always labels the total TOTAL
            ' NON-REIMBURSABLE, whatever the account type.
            If m_isOverlayPreview Then
                AddRowToGrid(myGrid, New GridDocCell("Non-Reimbursable One-Time Charges", NotBoldStyle, Nothing), New GridDocCell("$25.00", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                AddRowToGrid(myGrid, New GridDocCell("Non-Reimbursable Recurring Charges", NotBoldStyle, Nothing), New GridDocCell("$140.00", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                AddRowToGrid(myGrid, New GridDocCell("Non-Reimbursable Call Charges", NotBoldStyle, Nothing), New GridDocCell("$20.30", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                'blank
                AddBlankRowToGrid(myGrid)
                AddRowToGrid(myGrid, New GridDocCell("TOTAL NON-REIMBURSABLE", BoldStyle, Nothing), New GridDocCell("$185.30", BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
            Else
                ' A Decimal starts at zero, so if all three parts are Nothing no charge rows
                ' appear and the total row still shows a formatted zero.
                Dim nonReimburseTotalCharge As Decimal

                If m_billWithBalance.NonMissionFundedOneTimeCharge.HasValue Then
                    AddRowToGrid(myGrid, New GridDocCell("Non-Reimbursable One-Time Charges", NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.NonMissionFundedOneTimeCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    nonReimburseTotalCharge += m_billWithBalance.NonMissionFundedOneTimeCharge.Value
                End If

                If m_billWithBalance.NonMissionFundedRecurringCharge.HasValue Then
                    AddRowToGrid(myGrid, New GridDocCell("Non-Reimbursable Recurring Charge", NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.NonMissionFundedRecurringCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    nonReimburseTotalCharge += m_billWithBalance.NonMissionFundedRecurringCharge.Value
                End If

                If m_billWithBalance.NonMissionFundedCallCharge.HasValue Then
                    ' The filtered call total replaces the bill's call charge in both the row and
                    ' the sum, but only when the bill has a non-mission-funded call charge at all;
                    ' without one, nothing is shown or added for calls.
                    If m_HasFilteredTotalCallCharge Then
                        AddRowToGrid(myGrid, New GridDocCell("Non-Reimbursable Call Charges", NotBoldStyle, Nothing), New GridDocCell(Format(m_filteredTotalCallCharge, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                        nonReimburseTotalCharge += m_filteredTotalCallCharge

                    Else
                        AddRowToGrid(myGrid, New GridDocCell("Non-Reimbursable Call Charges", NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.NonMissionFundedCallCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                        nonReimburseTotalCharge += m_billWithBalance.NonMissionFundedCallCharge.Value
                    End If

                End If

                ' This blank row separates the charge rows from the total row.
                AddBlankRowToGrid(myGrid)
                'blank

                If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.Personal Then
                    ' Personal accounts show the sum unchanged under AMOUNT DUE. All other
                    ' accounts get the next row instead, where Decimal.Negate flips the sign. For
                    ' example, 185.30 is formatted as -185.30 under FUNDING REMAINING.
                    AddRowToGrid(myGrid, New GridDocCell(" AMOUNT DUE", BoldStyle, Nothing), New GridDocCell(Format(nonReimburseTotalCharge, GetLocalCurrencyFormat), BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                Else
                    'nonReimburseTotalCharge * -1 is causing Visual Studio parsing errors
                    AddRowToGrid(myGrid, New GridDocCell(" FUNDING REMAINING", BoldStyle, Nothing), New GridDocCell(Format(Decimal.Negate(nonReimburseTotalCharge), GetLocalCurrencyFormat), BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                End If
            End If


            ' The horizontal rule ends the band so the next block starts below a visible divider.
            AddBandLine(myBand)
        End Sub

        ''' <summary>
        ''' Writes a single balance row taken from ReturnTotalBalance. Personal accounts show it as
        ''' BALANCE. Other accounts consult a system setting: when it is on, the balance is shown as
        ''' BALANCE; when it is off, it is negated and labelled TOTAL FUNDING REMAINING.
        ''' </summary>
        Private Sub ExportToReportObject_DoExport_AccountSummary()
            Dim myBand = m_docSectionPDF.AddBand
            Dim myText = myBand.AddText
            myText.Style = Common.Display.FontManager.ApplyStandardHeadingFont(11, System.Drawing.FontStyle.Bold)

            myText.AddContent("Account Summary")

            Dim myGrid = myBand.AddGrid
            myGrid.Borders = New Infragistics.Documents.Report.Borders()

            Dim myGridColumn1 = myGrid.AddColumn
            'ChargeSummaryTypeAcct
            myGridColumn1.Width = New Infragistics.Documents.Report.FixedWidth(120)
            Dim myGridColumn2 = myGrid.AddColumn
            myGridColumn2.Width = New Infragistics.Documents.Report.FixedWidth(55)

            Dim NotBoldStyle = Common.Display.FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Regular)
            Dim BoldStyle = Common.Display.FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Bold)

            'blank
            myGrid.AddRow.AddCell.AddText.AddContent(" "c)

            ' The preview path has only the leading blank row, while the live path below adds a
            ' second blank row before the balance.
            If m_isOverlayPreview Then
                AddRowToGrid(myGrid,
                             New GridDocCell("BALANCE", BoldStyle, Nothing),
                             New GridDocCell("$16,910.07", BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
            Else

                'blank
                AddBlankRowToGrid(myGrid)

                ' The balance already includes a filtered call total when ReturnTotalBalance
                ' decides one must be added.
                Dim balance = ReturnTotalBalance()

                'blank
                If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.Personal Then
                    AddRowToGrid(myGrid,
                                 New GridDocCell("BALANCE", BoldStyle, Nothing),
                                 New GridDocCell(Format(balance, GetLocalCurrencyFormat), BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                Else
                    ' The setting is read only for non-personal accounts, on every call, through a
                    ' getter that the Using block disposes right after the read.
                    Dim resetOfficialBillBalanceEveryBill As Boolean
                    Using getter As New Common.Helpers.DAOCore.Setting.System.LoadValueByName()
                        resetOfficialBillBalanceEveryBill = getter.GetValueAsBoolean("Reset Official Bill Balance Every Bill", False)
                    End Using

                    ' Example: a balance of 500.00 prints as BALANCE 500.00 when the setting is on
                    ' and as TOTAL FUNDING REMAINING -500.00 when it is off.
                    If resetOfficialBillBalanceEveryBill Then
                        AddRowToGrid(myGrid,
                                     New GridDocCell("BALANCE", BoldStyle, Nothing),
                                     New GridDocCell(Format(balance, GetLocalCurrencyFormat), BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    Else
                        AddRowToGrid(myGrid,
                                     New GridDocCell("TOTAL FUNDING REMAINING", BoldStyle, Nothing),
                                     New GridDocCell(Format(Decimal.Negate(balance), GetLocalCurrencyFormat), BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    End If

                End If
            End If

            AddBandLine(myBand)
        End Sub

        ''' <summary>
        ''' Returns Statement_Balance unchanged, except when a filtered call total exists and the
        ''' bill has no non-mission-funded call charge; then the filtered total is added. Example:
        ''' balance 100.00 and filtered total 20.30 give 120.30 if NonMissionFundedCallCharge is
        ''' Nothing, and 100.00 if it has a value.
        ''' </summary>
        Private Function ReturnTotalBalance() As Decimal

            Dim balance As Decimal

            ' The combined test must come before the ElseIf. Otherwise the filtered total would be
            ' added even when the bill already carries a call charge. The first and last branches
            ' yield the same value.
            If m_HasFilteredTotalCallCharge _
            AndAlso m_billWithBalance.NonMissionFundedCallCharge.HasValue Then
                balance = m_billWithBalance.Statement_Balance
            ElseIf m_HasFilteredTotalCallCharge Then
                balance = m_billWithBalance.Statement_Balance + m_filteredTotalCallCharge
            Else
                balance = m_billWithBalance.Statement_Balance
            End If

            Return balance
        End Function

        ''' <summary>
        ''' Writes the mission-funded block. A row is added, and summed, only for parts that have a
        ''' value. The total is negated for every account type. Unlike the reimbursable block, this
        ''' one never substitutes a filtered call total.
        ''' </summary>
        Private Sub ExportToReportObject_DoExport_MissionFundedChargeSummary()
            Dim myBand = m_docSectionPDF.AddBand
            Dim myText = myBand.AddText
            myText.Style = Common.Display.FontManager.ApplyStandardHeadingFont(11, System.Drawing.FontStyle.Bold)
            myText.AddContent("Mission Funded Charge Summary")


            Dim myGrid = myBand.AddGrid
            myGrid.Borders = New Infragistics.Documents.Report.Borders()

            Dim myGridColumn1 = myGrid.AddColumn
            'ChargeSummaryTypeAcct
            myGridColumn1.Width = New Infragistics.Documents.Report.FixedWidth(160)
            Dim myGridColumn2 = myGrid.AddColumn
            myGridColumn2.Width = New Infragistics.Documents.Report.FixedWidth(55)

            Dim NotBoldStyle = Common.Display.FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Regular)
            Dim BoldStyle = Common.Display.FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Bold)

            'blank
            myGrid.AddRow.AddCell.AddText.AddContent(" "c)


            ' The sample rows add up to the sample total (50.00 + 200.00 + 1,200.58 = 1,450.58),
            ' which appears here unsigned while the live path negates its total.
            If m_isOverlayPreview Then
                AddRowToGrid(myGrid,
                             New GridDocCell("Mission Funded One-Time Charges", NotBoldStyle, Nothing),
                             New GridDocCell("$50.00", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                AddRowToGrid(myGrid,
                             New GridDocCell("Mission Funded Recurring Charges", NotBoldStyle, Nothing),
                             New GridDocCell("$200.00", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                AddRowToGrid(myGrid,
                             New GridDocCell("Mission Funded Call Charges", NotBoldStyle, Nothing),
                             New GridDocCell("$1,200.58", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                AddBlankRowToGrid(myGrid)
                AddRowToGrid(myGrid,
                             New GridDocCell("TOTAL MISSION FUNDED", BoldStyle, Nothing),
                             New GridDocCell("$1,450.58", BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
            Else
                ' Starts at zero, so when no part has a value the negated total prints as a
                ' formatted zero.
                Dim reimburseTotalChargeAmount As Decimal
                If m_billWithBalance.MissionFundedOneTimeCharge.HasValue Then
                    AddRowToGrid(myGrid, New GridDocCell("Mission Funded One-Time Charges", NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.MissionFundedOneTimeCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    reimburseTotalChargeAmount += m_billWithBalance.MissionFundedOneTimeCharge.Value
                End If


                If m_billWithBalance.MissionFundedRecurringCharge.HasValue Then
                    AddRowToGrid(myGrid, New GridDocCell("Mission Funded Recurring Charges", NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.MissionFundedRecurringCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    reimburseTotalChargeAmount += m_billWithBalance.MissionFundedRecurringCharge.Value
                End If

                If m_billWithBalance.MissionFundedCallCharge.HasValue Then
                    ' The call charge is taken straight from the bill here, with no check of the
                    ' filtered-total flags.
                    AddRowToGrid(myGrid, New GridDocCell("Mission Funded Call Charges", NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.MissionFundedCallCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    reimburseTotalChargeAmount += m_billWithBalance.MissionFundedCallCharge.Value
                End If

                'blank
                AddBlankRowToGrid(myGrid)
                'blank
                'reimburseTotalChargeAmount * -1 is causing Visual Studio parsing errors
                AddRowToGrid(myGrid, New GridDocCell("TOTAL MISSION FUNDED", BoldStyle, Nothing), New GridDocCell(Format(Decimal.Negate(reimburseTotalChargeAmount), GetLocalCurrencyFormat), BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
            End If

            AddBandLine(myBand)
        End Sub


        ''' <summary>
        ''' Writes the reimbursable block in three stages. First the previous balance less payments
        ''' accumulates in amountDue. Then the current charges, followed by adjustments, accumulate
        ''' in totalReimbusableAfterAdjustment. The last row combines both, with the sign handling
        ''' depending on the account type.
        ''' </summary>
        Private Sub ExportToReportObject_DoExport_MissionFundedChargeSummary_MissionFundedReimbursable()
            Dim myBand = m_docSectionPDF.AddBand
            Dim myText = myBand.AddText
            myText.Style = Common.Display.FontManager.ApplyStandardHeadingFont(11, System.Drawing.FontStyle.Bold)

            'ChargeSummaryTypeAcct
            Dim reimbursableTitle As String = "Reimbursable Charge Summary"
            ' These are the non-personal defaults. The personal override below replaces six of
            ' them and keeps the payment, balance-after-payments, current-total and adjustment
            ' labels.
            Dim previousBalanceLabel As String = "Reimbursable Previous Balance"
            Dim totalPaymentLabel As String = "Total Payments"
            Dim balanceAfterPaymentsLabel As String = "Balance After Payments"
            Dim reimbusableOneTimeChargeLabel As String = "Reimbursable One-Time Charges"
            Dim reimbusableRecurringChargeLabel As String = "Reimbursable Recurring Charges"
            Dim reimbusableCallChargeLabel As String = "Reimbursable Call Charges"
            Dim currentBillChargeTotalLabel As String = "Current Bill Charge Total"
            Dim totalAdjustmentLabel As String = "Total Adjustments"
            Dim totalReimbursableChargeAmountDueLabel As String = "TOTAL REIMBURSABLE AMOUNT DUE"

            ' Personal accounts get plainer wording; for example, the call-charge row is
            ' relabelled Imported Charges.
            If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.Personal Then
                reimbursableTitle = "Charge Summary"
                previousBalanceLabel = "Previous Balance"
                reimbusableOneTimeChargeLabel = "One-Time Charges"
                reimbusableRecurringChargeLabel = "Recurring Charges"
                reimbusableCallChargeLabel = "Imported Charges"
                totalReimbursableChargeAmountDueLabel = "TOTAL"
            End If

            myText.AddContent(reimbursableTitle)


            Dim myGrid = myBand.AddGrid
            myGrid.Borders = New Infragistics.Documents.Report.Borders()

            Dim myGridColumn1 = myGrid.AddColumn
            'ChargeSummaryTypeAcct
            myGridColumn1.Width = New Infragistics.Documents.Report.FixedWidth(160)
            Dim myGridColumn2 = myGrid.AddColumn
            myGridColumn2.Width = New Infragistics.Documents.Report.FixedWidth(55)

            Dim NotBoldStyle = Common.Display.FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Regular)
            Dim BoldStyle = Common.Display.FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Bold)

            'blank
            myGrid.AddRow.AddCell.AddText.AddContent(" "c)
            ' Both accumulators start at zero, so each one only reflects the parts that have
            ' values.
            Dim amountDue As Decimal
            Dim totalReimbusableAfterAdjustment As Decimal
            ' The preview uses the label variables, so personal wording also shows in the preview.
            ' Its rows follow the live personal layout: 1,672.98 - 40.00 = 1,632.98 balance after
            ' payments.
            If m_isOverlayPreview Then
                'blank
                AddRowToGrid(myGrid,
                             New GridDocCell(previousBalanceLabel, NotBoldStyle, Nothing),
                             New GridDocCell("$1,672.98", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))

                AddRowToGrid(myGrid,
                             New GridDocCell(totalPaymentLabel, NotBoldStyle, Nothing),
                             New GridDocCell("$40.00", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))

                AddRowToGrid(myGrid,
                             New GridDocCell(balanceAfterPaymentsLabel, NotBoldStyle, Nothing),
                             New GridDocCell("$1,632.98", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                AddBlankRowToGrid(myGrid)

                AddRowToGrid(myGrid,
                             New GridDocCell(reimbusableOneTimeChargeLabel, NotBoldStyle, Nothing),
                             New GridDocCell("$50.00", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                AddRowToGrid(myGrid,
                             New GridDocCell(reimbusableRecurringChargeLabel, NotBoldStyle, Nothing),
                             New GridDocCell("$200.00", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))

                AddRowToGrid(myGrid,
                             New GridDocCell(reimbusableCallChargeLabel, NotBoldStyle, Nothing),
                             New GridDocCell("$1,200.58", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))

                AddRowToGrid(myGrid,
                             New GridDocCell(currentBillChargeTotalLabel, NotBoldStyle, Nothing),
                             New GridDocCell("$1,450.58", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))

                'blank
                AddBlankRowToGrid(myGrid)
                AddRowToGrid(myGrid,
                             New GridDocCell(totalAdjustmentLabel, NotBoldStyle, Nothing),
                             New GridDocCell("$10.00", NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))

                ' 1,632.98 + 1,450.58 + 10.00 = 3,093.56.
                AddRowToGrid(myGrid,
                             New GridDocCell(totalReimbursableChargeAmountDueLabel, BoldStyle, Nothing),
                             New GridDocCell("$3,093.56", BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))

            Else
                'NOT REVISE
                If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.Personal Then
                    'AccountType
                    If m_billWithBalance.PreviousBalance.HasValue Then
                        ' Only personal accounts show and count a previous balance; a missing
                        ' value adds nothing.
                        AddRowToGrid(myGrid,
                                     New GridDocCell(previousBalanceLabel, NotBoldStyle, Nothing),
                                     New GridDocCell(Format(m_billWithBalance.PreviousBalance.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                        amountDue += m_billWithBalance.PreviousBalance.Value
                    End If

                    ' The payment row is shown and subtracted only when a payment total
                    ' exists; a missing previous balance does not hide it.
                    If m_billWithBalance.TotalPayment.HasValue Then
                        ' GetValueOrDefault returns the same amount as Value here, because
                        ' HasValue was checked first.
                        AddRowToGrid(myGrid,
                                     New GridDocCell(totalPaymentLabel, NotBoldStyle, Nothing),
                                     New GridDocCell(Format(m_billWithBalance.TotalPayment.GetValueOrDefault, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                        amountDue -= m_billWithBalance.TotalPayment.GetValueOrDefault
                    End If

                    ' This row is always written for personal accounts and shows 0.00 when there
                    ' is neither a previous balance nor a payment.
                    AddRowToGrid(myGrid,
                                 New GridDocCell(balanceAfterPaymentsLabel, NotBoldStyle, Nothing),
                                 New GridDocCell(Format(amountDue, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                Else
                    'AccountType
                    If m_billWithBalance.TotalPayment.HasValue Then
                        ' Non-personal accounts show payments as Total New Funding and subtract
                        ' them from amountDue. They get no previous-balance or
                        ' balance-after-payments row.
                        AddRowToGrid(myGrid,
                                     New GridDocCell("Total New Funding", NotBoldStyle, Nothing),
                                     New GridDocCell(Format(m_billWithBalance.TotalPayment.GetValueOrDefault, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                        amountDue -= m_billWithBalance.TotalPayment.GetValueOrDefault
                    End If
                End If

                'blank
                AddBlankRowToGrid(myGrid)

                ' Each mission-funded part that has a value adds a row and adds its amount to the
                ' current-charge sum.
                If m_billWithBalance.MissionFundedOneTimeCharge.HasValue Then
                    AddRowToGrid(myGrid, New GridDocCell(reimbusableOneTimeChargeLabel, NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.MissionFundedOneTimeCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    totalReimbusableAfterAdjustment += m_billWithBalance.MissionFundedOneTimeCharge.Value
                End If
                If m_billWithBalance.MissionFundedRecurringCharge.HasValue Then
                    AddRowToGrid(myGrid, New GridDocCell(reimbusableRecurringChargeLabel, NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.MissionFundedRecurringCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    totalReimbusableAfterAdjustment += m_billWithBalance.MissionFundedRecurringCharge.Value
                End If
                If m_billWithBalance.MissionFundedCallCharge.HasValue Then
                    ' The filtered reimbursable call total replaces the bill's call charge only
                    ' when the bill has a MissionFundedCallCharge; with no call charge, neither
                    ' value is shown.
                    If m_HasFilteredReimbursableTotalCallCharge Then
                        AddRowToGrid(myGrid, New GridDocCell(reimbusableCallChargeLabel, NotBoldStyle, Nothing), New GridDocCell(Format(m_filteredReimbursableTotalCallCharge, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                        totalReimbusableAfterAdjustment += m_filteredReimbursableTotalCallCharge
                    Else
                        AddRowToGrid(myGrid, New GridDocCell(reimbusableCallChargeLabel, NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.MissionFundedCallCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                        totalReimbusableAfterAdjustment += m_billWithBalance.MissionFundedCallCharge.Value
                    End If
                End If
                ' The current total row is written even when every part is Nothing, showing zero.
                ' It is taken before adjustments are added, so it never includes them.
                AddRowToGrid(myGrid, New GridDocCell(currentBillChargeTotalLabel, NotBoldStyle, Nothing), New GridDocCell(Format(totalReimbusableAfterAdjustment, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))

                'blank
                AddBlankRowToGrid(myGrid)
                ' The adjustment is added after the current total row has been written, so it
                ' changes only the final amount.
                If m_billWithBalance.TotalAdjustmentCharge.HasValue Then
                    AddRowToGrid(myGrid, New GridDocCell(totalAdjustmentLabel, NotBoldStyle, Nothing), New GridDocCell(Format(m_billWithBalance.TotalAdjustmentCharge.Value, GetLocalCurrencyFormat), NotBoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                    totalReimbusableAfterAdjustment += m_billWithBalance.TotalAdjustmentCharge.Value
                End If

                If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.Personal Then
                    ' Personal: amountDue plus charges, e.g. 1,632.98 + 1,450.58 + 10.00 =
                    ' 3,093.56. Non-personal (next row): amountDue holds minus the funding, so
                    ' Decimal.Negate turns it positive; funding 500.00 with charges 300.00 gives
                    ' -(-500.00) + 300.00 = 800.00.
                    AddRowToGrid(myGrid, New GridDocCell(totalReimbursableChargeAmountDueLabel, BoldStyle, Nothing), New GridDocCell(Format(amountDue + totalReimbusableAfterAdjustment, GetLocalCurrencyFormat), BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                Else
                    'AmountDue * -1 is causing Visual Studio parsing errors
                    AddRowToGrid(myGrid, New GridDocCell(totalReimbursableChargeAmountDueLabel, BoldStyle, Nothing), New GridDocCell(Format(Decimal.Negate(amountDue) + totalReimbusableAfterAdjustment, GetLocalCurrencyFormat), BoldStyle, Infragistics.Documents.Report.ContentAlignment.Right))
                End If
            End If 'revised
            ' The closing rule separates this block from whatever the caller adds next.
            AddBandLine(myBand)
        End Sub


        ''' <summary>
        ''' Draws a black rule as a 700-wide, 1-high filled rectangle on its own canvas in the band.
        ''' The canvas height is fixed at 2 so the rule adds almost no vertical space.
        ''' </summary>
        Private Sub AddBandLine(ByVal myBand As Infragistics.Documents.Report.Band.IBand)
            Dim lineCanvas1 = myBand.AddCanvas
            lineCanvas1.Pen = New Infragistics.Documents.Graphics.Pen(System.Drawing.Pens.Black)
            lineCanvas1.Brush = Infragistics.Documents.Graphics.Brushes.Black
            lineCanvas1.FillRectangle(0, 0, 700, 1)
            lineCanvas1.Height = New Infragistics.Documents.Report.FixedHeight(2)
        End Sub


        ''' <summary>
        ''' Adds a fixed gap of height 10 to the section.
        ''' ExportToReportObject_DoExport__ExportObject calls it after each exported object.
        ''' </summary>
        Private Sub AddSectionGap()
            Dim myGap = m_docSectionPDF.AddGap
            myGap.Height = New Infragistics.Documents.Report.FixedHeight(10)
        End Sub

        ''' <summary>
        ''' The blank row has one cell with a single space character, unlike the data rows, which
        ''' get one cell per GridDocCell.
        ''' </summary>
        Private Sub AddBlankRowToGrid(ByVal myGrid As Infragistics.Documents.Report.Grid.IGrid)
            myGrid.AddRow.AddCell.AddText.AddContent(" "c)
        End Sub

        ''' <summary>
        ''' Adds one row with one cell per GridDocCell, in argument order, applying each cell's
        ''' style and text. A Nothing alignment leaves the cell at its default alignment.
        ''' </summary>
        Private Sub AddRowToGrid(ByVal myGrid As Infragistics.Documents.Report.Grid.IGrid, ByVal ParamArray colValues() As GridDocCell)
            Dim myRow = myGrid.AddRow
            Dim myCell As Infragistics.Documents.Report.Grid.IGridCell
            Dim myText As Infragistics.Documents.Report.Text.IText
            For Each myColumnValue In colValues
                myCell = myRow.AddCell
                If myColumnValue.Alignment IsNot Nothing Then myCell.Alignment = myColumnValue.Alignment
                myText = myCell.AddText
                myText.Style = myColumnValue.Style
                myText.AddContent(myColumnValue.Text)
                ' This is a reference comparison against the shared Right value. Only a
                ' right-aligned cell also gets right-aligned text, while other alignments affect
                ' the cell alone.
                If myColumnValue.Alignment Is Infragistics.Documents.Report.ContentAlignment.Right Then myText.Alignment = Infragistics.Documents.Report.TextAlignment.Right
            Next

        End Sub


        ''' <summary>
        ''' A Nothing object is skipped entirely, gap included. Otherwise the object renders itself
        ''' into the shared section, receiving this manager and the first-section flag, and a gap is
        ''' added after it.
        ''' </summary>
        Private Sub ExportToReportObject_DoExport__ExportObject(ByVal objExport As Common.ExportBase.ExportableBaseObject, ByVal isFirstSection As Boolean)
            If objExport Is Nothing Then Return
            objExport.DoPDFExport(Me, m_docSectionPDF, isFirstSection)
            AddSectionGap()
        End Sub

        Private Sub ExportToReportObject_DoExport_OneTimeCharges()
            ' Each of these wrappers fetches its report data and exports it with isFirstSection
            ' set to False.
            ExportToReportObject_DoExport__ExportObject(GetReportData_OneTimeCharges(), False)
        End Sub

        Private Sub ExportToReportObject_DoExport_Payments()
            ExportToReportObject_DoExport__ExportObject(GetReportData_Payments(), False)
        End Sub

        Private Sub ExportToReportObject_DoExport_Adjustments()
            ExportToReportObject_DoExport__ExportObject(GetReportData_Adjustments(), False)
        End Sub


        Private Sub ExportToReportObject_DoExport_RecurringCharges()
            ExportToReportObject_DoExport__ExportObject(GetReportData_RecurringCharges(), False)
        End Sub

        Private Sub ExportToReportObject_DoExport_CallRecords()
            ExportToReportObject_DoExport__ExportObject(GetReportData_CallRecords(), False)
        End Sub

        Private Sub ExportToReportObject_DoExport_SummaryByExtension()
            ' The summary data getters are called with False as their argument, and the result is
            ' exported like any other section.
            ExportToReportObject_DoExport__ExportObject(GetReportData_SummaryByExtension(False), False)
        End Sub

        Private Sub ExportToReportObject_DoExport_SummaryByOrganization()
            ExportToReportObject_DoExport__ExportObject(GetReportData_SummaryByOrganization(False), False)
        End Sub

    End Class
#End Region
End Class
