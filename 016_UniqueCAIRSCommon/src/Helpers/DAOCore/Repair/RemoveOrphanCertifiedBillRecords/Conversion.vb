Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.RemoveOrphanCertifiedBillRecords

    ''' <summary>
    ''' Removes the certification records that no longer belong to a bill: the links
    ''' (BilledHistoryCertifyAssoc) whose bill or certification is gone, then the certified bills
    ''' (BillingCertifiedBills) that no link points at any more.
    ''' </summary>
    Public Class Conversion
        Implements Base.IDatabaseRepair

        Public Sub New(p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub

        Public Sub New()
            Me.New(DAOFactory.CreateGeneralDAOManager(Nothing))
        End Sub

        Private ReadOnly m_daoManager As IDAOManager

        Public Sub RunRepair(p_modelState As Utilities.ModelState, p_progress As IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

        ''' <summary>
        ''' Both deletes run in one transaction; the counts are reported through p_progress.
        ''' </summary>
        Public Sub RunRepair(p_progress As IProgressMessage)
            Dim schAssoc As New BilledHistoryCertifyAssoc
            Dim schHistory As New BilledHistory
            Dim schCertified As New BillingCertifiedBills
            Dim intLinks As Integer
            Dim intBills As Integer

            Using cnx As IConnectionManager = m_daoManager.CreateConnectionManager(ConnectionInitializationBehavior.BeginTransaction)
                ' Links to a bill or a certification that no longer exists.
                Dim cmdLinks As ICommandBuilder = cnx.CreateCommandBuilder()
                cmdLinks.AddRawSQLText("DELETE FROM " & schAssoc.TableName &
                                       " WHERE NOT EXISTS (SELECT 1 FROM " & schHistory.TableName & " WHERE " & schHistory.Fn(BilledHistory.Fields.GUID, True) & " = " & schAssoc.Fn(BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID, True) & ")" &
                                       " OR NOT EXISTS (SELECT 1 FROM " & schCertified.TableName & " WHERE " & schCertified.Fn(BillingCertifiedBills.Fields.GUID, True) & " = " & schAssoc.Fn(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID, True) & ")")
                Using cmd As System.Data.Common.DbCommand = cmdLinks.BuildDbCommand(True)
                    intLinks = cnx.ExecutionManager.ExecuteNonQuery(cmd)
                End Using

                ' Certified bills that no bill is linked to any more.
                Dim cmdBills As ICommandBuilder = cnx.CreateCommandBuilder()
                cmdBills.AddRawSQLText("DELETE FROM " & schCertified.TableName &
                                       " WHERE NOT EXISTS (SELECT 1 FROM " & schAssoc.TableName & " WHERE " & schAssoc.Fn(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID, True) & " = " & schCertified.Fn(BillingCertifiedBills.Fields.GUID, True) & ")")
                Using cmd As System.Data.Common.DbCommand = cmdBills.BuildDbCommand(True)
                    intBills = cnx.ExecutionManager.ExecuteNonQuery(cmd)
                End Using

                cnx.CommitTransaction()
            End Using

            If p_progress IsNot Nothing Then
                p_progress.UpdateStandardMessage(String.Format("{0} orphan certification links and {1} orphan certified bills removed.", intLinks, intBills))
            End If
        End Sub

    End Class

End Namespace
