' Enforces and supports the rule that a funded program negative-balance transfer can happen at
' most once between billing runs. VerifyNoTransfersToday reads the latest transfer date and the
' latest bill completion time, each fetched by its own MAX aggregate query, and refuses a new
' transfer until a bill has completed at or after the last transfer. A shared helper builds the
' search criterion that picks out funded programs whose remaining balance is below zero.
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.ConvHelper
Imports Unique.Utilities.Search
Namespace Helpers.DAOCore.Billing.FundedProgram
    Public Class FundedProgramNegativeBalanceTransferManager
        Private Property ModelState As Utilities.ModelState

        Public Sub New(ByVal p_modelState As Utilities.ModelState)
            Me.ModelState = p_modelState
        End Sub

        Private Class ViewSchema

            Public Cost As New Unique.CAIRS.Common.Schema.View.FundedProgramCallTotal
            Public Transfer As New Unique.CAIRS.Common.Schema.BillingFundedProgramNegativeBalanceTransfer

        End Class

        ''' <summary>
        ''' Passes silently when no transfer has ever been recorded. Otherwise it throws
        ''' ApplicationException unless some bill completed at or after the latest transfer. For
        ''' example, a transfer at 10:00 and a bill completed at 09:00 throws, while a bill
        ''' completed at exactly 10:00 passes.
        ''' </summary>
        Private Sub VerifyNoTransfersToday()
            Dim transferDate = GetMaxTransferDate()
            
            If Not transferDate.HasValue Then
                Exit Sub
            End If

            Dim maxBilledDate = GetMaxLastBilledDate()

            ' Transfers exist but no bill has ever completed, so the latest transfer is treated as
            ' still inside the current billing period.
            If Not maxBilledDate.HasValue Then
                Throw New ApplicationException("No bills have been run since the last FB50 transfer.  Only one FB50 transfer can be done between billing periods.")
            End If

            If maxBilledDate.Value < transferDate.Value Then
                Throw New ApplicationException("No bills have been run since the last FB50 transfer.  Only one FB50 transfer can be done between billing periods.")
            End If

        End Sub

        ''' <summary>
        ''' Runs SELECT MAX(Completion_Time) over BilledHistory as a scalar query. An empty table
        ''' makes MAX return NULL, which the caller must see as having no value.
        ''' </summary>
        Private Function GetMaxLastBilledDate() As DateTime?

            Dim dao = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()

                Dim builder = dao.CreateCommandBuilder

                Dim tbl As New Schema.BilledHistory

                Dim fieldList As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)

                fieldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(tbl.Fn(Schema.BilledHistory.Fields.Completion_Time), Utilities.SQLAggregateFunction.MAX))

                builder.AddSelectFromTableWithFieldList(fieldList,
                                                        tbl.TableName)


                Using comm = builder.BuildDbCommand()

                    Dim retval = dao.ExecutionManager.ExecuteScalar(comm)

                    ' TryDate turns the raw scalar into a nullable date, so callers test HasValue
                    ' instead of handling DBNull.
                    Return TryDate(retval)

                End Using


        End Function


        ''' <summary>
        ''' Same aggregate pattern as GetMaxLastBilledDate, but it takes MAX(Date_of_Transfer) from
        ''' the transfer table.
        ''' </summary>
        Private Function GetMaxTransferDate() As DateTime?

            Dim dao = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()

                Dim builder = dao.CreateCommandBuilder

                Dim tbl As New Schema.BillingFundedProgramNegativeBalanceTransfer

                Dim fieldList As New List(Of CoreBase.Root.DAOCore.DAODataCommand.ISelectField)

                fieldList.Add(CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(tbl.Fn(Schema.BillingFundedProgramNegativeBalanceTransfer.Fields.Date_of_Transfer), Utilities.SQLAggregateFunction.MAX))

                builder.AddSelectFromTableWithFieldList(fieldList,
                                                        tbl.TableName)


                Using comm = builder.BuildDbCommand()

                    Dim retval = dao.ExecutionManager.ExecuteScalar(comm)

                    Return TryDate(retval)

                End Using


        End Function

        ''' <summary>
        ''' Builds the filter Remaining_Balance &lt; 0 with a decimal parameter. A balance of -12.50
        ''' matches, while 0 or any positive balance does not.
        ''' </summary>
        Public Shared Function CreateNegativeBalanceSearch() As Utilities.Search.Item

            Dim field = Schema.View.FundedProgramCallTotal.Fields.Remaining_Balance.ToString

            Return New Utilities.Search.Item(field, "<", 0, DbType.Decimal, String.Empty)

        End Function

    End Class

End Namespace
