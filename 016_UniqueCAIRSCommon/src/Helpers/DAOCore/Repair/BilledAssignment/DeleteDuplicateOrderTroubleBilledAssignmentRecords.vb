' Repairs the billed assignment table with a single DELETE of rows whose item type is work order
' child root and whose parent GUID is set. RunRepair clears the shared result summary, opens a
' general connection for the delete, passes the built command and two messages to the base class's
' ExecuteQueryAndUpdateResult, then returns m_resultSummary.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Namespace Helpers.DAOCore.Repair.BilledAssignment
    ''' <summary>
    ''' Deletes work order child root rows that have a parent.
    ''' </summary>
    Public Class DeleteDuplicateOrderTroubleBilledAssignmentRecords
        Inherits DeleteDuplicateBilledAssignmentRecordsBase

      Sub New(ByVal p_daoManager As IDAOManager)
         MyBase.New(p_daoManager)
      End Sub

      Sub New()
         MyBase.New()
      End Sub

      Public Overrides Function RunRepair() As String

         ' Reset so a repeat run on the same instance does not return the previous run's summary.
         m_resultSummary = String.Empty

         ' The Using block disposes the connection manager even if the delete throws.
         Using cnxGeneral As IConnectionManager = DAOManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
            DoDeleteDuplicateRecords_RemoveAllBilledAssignmentWorkOrderChildRecords(cnxGeneral)
         End Using

         Return m_resultSummary

      End Function

      Private Sub DoDeleteDuplicateRecords_RemoveAllBilledAssignmentWorkOrderChildRecords(ByVal cnx As IConnectionManager)

         UpdateProgress("Deleting invalid Order or Trouble Billed Assignment records")

         Dim bldr As ICommandBuilder = cnx.CreateCommandBuilder
         With bldr
            .AddRawSQLText("DELETE FROM ")
            .AddRawSQLText(m_schBilledAssignment.TableName)
            .AddWhereClause()
            ' Each condition sits in its own parentheses, joined by AND, and the type value goes
            ' in as a Byte parameter.
            .AddRawSQLText("(")
            ' Root rows with a NULL ParentGUID are kept; only those attached to a parent are
            ' removed.
            .AddSQLExpression(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Type, True), "=", DTO.Table.BilledAssignment.ItemType.WorkOrderChildRoot, DbType.Byte)
            .AddRawSQLText(")")
            .AddAndClause()
            .AddRawSQLText("(")
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.ParentGUID, True))
            .AddRawSQLText(" IS NOT NULL)")
         End With

         ' The first message has a {0} slot, which fits a deleted-row count; the second suits a
         ' run that removes no rows.
         ExecuteQueryAndUpdateResult(bldr, "Successfully deleted {0} Order or Trouble records in Billed Assignment table.", "No invalid Order or Trouble records found in Billed Assignment table.")

      End Sub

   End Class
End Namespace
