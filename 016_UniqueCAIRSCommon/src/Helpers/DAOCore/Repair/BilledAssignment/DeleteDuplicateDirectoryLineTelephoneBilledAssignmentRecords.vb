' Cleans up Billed Assignment data in five SQL statements run in a fixed order on one open
' connection. Directory Line assignments are removed along with their Set Main links, and
' Telephone assignments lose their Parent references. Telephone assignments judged redundant are
' then deleted once Work Order references to them are cleared. A shared subquery picks the
' redundant Telephone rows, and each step reports its row count through the base class's progress
' and result helpers. RunRepair returns the summary collected in m_resultSummary.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Namespace Helpers.DAOCore.Repair.BilledAssignment
    Public Class DeleteDuplicateDirectoryLineTelephoneBilledAssignmentRecords
        Inherits DeleteDuplicateBilledAssignmentRecordsBase

      ''' <summary>
      ''' Schema helpers supply the table and column names for the SQL; they are created in
      ''' New_Initialize and are not touched again.
      ''' </summary>
      Private m_schBilledAssignmentSetMainAssoc As Schema.BilledAssignmentSetMainAssoc
      Private m_schBilledAssignmentAccounts As Schema.BilledAssignmentAccounts
      Private m_schBilledAssignmentItem As Schema.EquipmentServiceAssignedItem

      Sub New(ByVal p_daoManager As IDAOManager)
         MyBase.New(p_daoManager)
      End Sub

      Sub New()
         MyBase.New()
      End Sub

      ''' <summary>
      ''' Every SQL step reads these three helpers, so they must exist before RunRepair builds any
      ''' command.
      ''' </summary>
      Protected Overrides Sub New_Initialize()
         m_schBilledAssignmentSetMainAssoc = New Schema.BilledAssignmentSetMainAssoc
         m_schBilledAssignmentAccounts = New Schema.BilledAssignmentAccounts
         m_schBilledAssignmentItem = New Schema.EquipmentServiceAssignedItem
      End Sub

      ''' <summary>
      ''' Returns only the text collected in m_resultSummary during this run, because the field is
      ''' cleared first.
      ''' </summary>
      Public Overrides Function RunRepair() As String

         m_resultSummary = String.Empty

         ' All five steps share this one opened connection and run in the order below.
         Using cnxGeneral As IConnectionManager = DAOManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
            ' Set Main links to Directory Line assignments go first, while their targets still
            ' exist, so no association row is left pointing at a deleted assignment.
            DoDeleteDuplicateRecords_RemoveInvalidLinksFromBilledAssnSetMainToDirectoryLine(cnxGeneral)
            DoDeleteDuplicateRecords_RemoveAllBilledAssignmentDirectoryLineRecords(cnxGeneral)
            ' Work Order references are cleared before the Telephone rows are deleted because both
            ' steps use the same subquery; once the rows are gone it no longer finds their GUIDs,
            ' and the stale references would remain.
            DoDeleteDuplicateRecords_SetWorkOrderRelatedRecordsNull(cnxGeneral)
            DoDeleteDuplicateRecords_SetBilledAssignmentTelephoneRecordsWithParentGUIDSetToNull(cnxGeneral)
            DoDeleteDuplicateRecords_CleanupBilledAssignmentTelephoneRecords(cnxGeneral)
         End Using

         Return m_resultSummary

      End Function

      ''' <summary>
      ''' Deletes association rows whose BilledAssignmentGUID belongs to an assignment of type
      ''' Old_DirectoryLine.
      ''' </summary>
      Private Sub DoDeleteDuplicateRecords_RemoveInvalidLinksFromBilledAssnSetMainToDirectoryLine(ByVal cnx As IConnectionManager)

         UpdateProgress("Deleting all Directory Line Billed Assignment records")

         Dim bldr As ICommandBuilder = cnx.CreateCommandBuilder
         With bldr
            .AddRawSQLText("DELETE FROM ")
            .AddRawSQLText(m_schBilledAssignmentSetMainAssoc.TableName)
            .AddWhereClause()
            .AddRawSQLText(m_schBilledAssignmentSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, True))
            .AddRawSQLText(" IN (")
            ' The subquery joins assignments to their associations and keeps the GUIDs of
            ' Directory Line assignments only.
            .AddSelectClause()
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, True))
            .AddFromClause()
            .AddInnerJoin(m_schBilledAssignment.TableName, m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, False), m_schBilledAssignmentSetMainAssoc.TableName, m_schBilledAssignmentSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, False), True, Nothing, False)
            .AddWhereClause()
            .AddSQLExpression(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Type, True), "=", CType(DTO.Table.BilledAssignment.ItemType.Old_DirectoryLine, Byte), DbType.Byte)
            .AddRawSQLText(")")
         End With

         ExecuteQueryAndUpdateResult(bldr, "Successfully deleted {0} Invalid Set Main to Directory Line records in Billed Assignment Set Main table.", Nothing)

      End Sub

      ''' <summary>
      ''' Deletes every Billed Assignment row of type Old_DirectoryLine, whether or not it has
      ''' duplicates.
      ''' </summary>
      Private Sub DoDeleteDuplicateRecords_RemoveAllBilledAssignmentDirectoryLineRecords(ByVal cnx As IConnectionManager)

         UpdateProgress("Deleting all Directory Line Billed Assignment records")

         Dim bldr As ICommandBuilder = cnx.CreateCommandBuilder
         With bldr
            .AddRawSQLText("DELETE FROM ")
            .AddRawSQLText(m_schBilledAssignment.TableName)
            .AddWhereClause()
            .AddSQLExpression(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Type, True), "=", DTO.Table.BilledAssignment.ItemType.Old_DirectoryLine, DbType.Byte)
         End With

         ExecuteQueryAndUpdateResult(bldr, "Successfully deleted {0} Directory Line records in Billed Assignment table.", Nothing)

      End Sub

      ''' <summary>
      ''' Sets BilledAssignmentGUID to NULL on Work Order rows that point at the Telephone
      ''' assignments the next-but-one step deletes; the rows themselves are kept.
      ''' </summary>
      Private Sub DoDeleteDuplicateRecords_SetWorkOrderRelatedRecordsNull(ByVal cnx As IConnectionManager)

         UpdateProgress("Nullifying Telephone record references in Work Order Related Records table.")

         Dim schWorkOrderRelatedRecords As New Schema.WorkOrderRelatedRecords

         Dim sqlBuilder As ICommandBuilder = cnx.CreateCommandBuilder
         With sqlBuilder
            .AddRawSQLText("UPDATE ")
            .AddRawSQLText(schWorkOrderRelatedRecords.TableName)
            .AddRawSQLText(" SET ")
            .AddRawSQLText(schWorkOrderRelatedRecords.Fn(WorkOrderRelatedRecords.Fields.BilledAssignmentGUID, True))
            .AddRawSQLText("=NULL")
            .AddWhereClause()
            .AddRawSQLText(schWorkOrderRelatedRecords.Fn(WorkOrderRelatedRecords.Fields.BilledAssignmentGUID, True))
            ' Appends the IN (...) subquery, so the WHERE clause reads "BilledAssignmentGUID IN
            ' (redundant Telephone GUIDs)".
            DoDeleteDuplicateRecords_AddSubQuery(sqlBuilder)
         End With

         ExecuteQueryAndUpdateResult(sqlBuilder, "Successfully nulled {0} Telephone record references in Work Order Related Records table.", Nothing)

      End Sub

      ''' <summary>
      ''' Clears ParentGUID on every Old_Telephone row that has one; rows whose ParentGUID is
      ''' already NULL are not touched and do not add to the count.
      ''' </summary>
      Private Sub DoDeleteDuplicateRecords_SetBilledAssignmentTelephoneRecordsWithParentGUIDSetToNull(ByVal cnx As IConnectionManager)

         UpdateProgress("Nullifying invalid Parent references for Telephone records in Billed Assignment table")

         Dim bldr As ICommandBuilder = cnx.CreateCommandBuilder
         With bldr
            .AddRawSQLText("UPDATE ")
            .AddRawSQLText(m_schBilledAssignment.TableName)
            .AddRawSQLText(" SET ")
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.ParentGUID, False))
            .AddRawSQLText("=NULL ")
            .AddWhereClause()
            .AddSQLExpression(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Type, True), "=", DTO.Table.BilledAssignment.ItemType.Old_Telephone, DbType.Byte)
            .AddRawSQLText(" AND (")
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.ParentGUID, False))
            .AddRawSQLText(" IS NOT NULL)")
         End With

         ExecuteQueryAndUpdateResult(bldr, "Successfully nulled {0} invalid Parent references for Telephone records in Billed Assignment table.", Nothing)

      End Sub

      ''' <summary>
      ''' Deletes the Telephone assignments picked by the shared subquery.
      ''' </summary>
      Private Sub DoDeleteDuplicateRecords_CleanupBilledAssignmentTelephoneRecords(ByVal cnx As IConnectionManager)

         UpdateProgress("Deleting invalid Telephone records in Billed Assignment table")

         Dim sqlBuilder As ICommandBuilder = cnx.CreateCommandBuilder
         With sqlBuilder
            .AddRawSQLText("DELETE FROM ")
            .AddRawSQLText(m_schBilledAssignment.TableName)
            .AddWhereClause()
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, True))
            DoDeleteDuplicateRecords_AddSubQuery(sqlBuilder)
         End With

         ' Only this step passes a second message, worded for the case where nothing was found.
         ExecuteQueryAndUpdateResult(sqlBuilder, "Successfully deleted {0} duplicate Telephone records in Billed Assignment table.", "No duplicate Directory Line and Telephone records were found in Billed Assignment table.")

      End Sub

      ''' <summary>
      ''' Appends " IN (SELECT GUID ...)" to a WHERE clause already ending in a column, choosing
      ''' Old_Telephone assignments with no Set Main link, no assigned item, and an account start
      ''' date older than the newest one for the same item number or name.
      ''' </summary>
      Private Sub DoDeleteDuplicateRecords_AddSubQuery(ByVal sqlBuilder As ICommandBuilder)

         Dim sAlias_BilledAssnOuter As String = "BilledAssignmentInner"
         Dim sAlias_BilledAssnAcctsOuter As String = "BilledAssignmentAccountsInner"

         With sqlBuilder
            ' The left outer join keeps assignments without account rows; their Billing_Start_Date
            ' is NULL, so the != test below is unknown and such rows are never selected.
            .AddRawSQLText(" IN (SELECT ")
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, True))
            .AddFromClause()
            .AddRawSQLText(Utilities.ADOMod.SQLLeftOuterJoin(m_schBilledAssignment.TableName, m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, False), m_schBilledAssignmentAccounts.TableName, m_schBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), True, Nothing))
            .AddWhereClause()
            ' An assignment still linked from the Set Main association table is kept.
            .AddRawSQLText(" (NOT EXISTS (SELECT * FROM ")
            .AddRawSQLText(m_schBilledAssignmentSetMainAssoc.TableName)
            .AddWhereClause()
            .AddRawSQLText(m_schBilledAssignmentSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, True))
            .AddRawSQLText("=")
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, True))
            .AddRawSQLText("))")
            ' An assignment still referenced by an assigned item row is kept.
            .AddRawSQLText(" AND (NOT EXISTS (SELECT * FROM ")
            .AddRawSQLText(m_schBilledAssignmentItem.TableName)
            .AddWhereClause()
            .AddRawSQLText(m_schBilledAssignmentItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, True))
            .AddRawSQLText("=")
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, True))
            .AddRawSQLText("))")
            ' The correlated MAX covers every assignment with the same Item_Number_or_Name,
            ' whatever its type. For three rows of one number with start dates A < B < C, the rows
            ' dated A and B are selected and C is kept; rows tied at the maximum are all kept.
            .AddRawSQLText(" AND (")
            .AddRawSQLText(m_schBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True))
            .AddRawSQLText(" != (SELECT MAX(")
            .AddRawSQLText(m_schBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, False))
            .AddRawSQLText(")")
            .AddFromClause()
            .AddRawSQLText(m_schBilledAssignment.TableName)
            .AddRawSQLText(" AS ")
            .AddRawSQLText(sAlias_BilledAssnOuter)
            .AddRawSQLText(" INNER JOIN ")
            .AddRawSQLText(m_schBilledAssignmentAccounts.TableName)
            .AddRawSQLText(" AS ")
            .AddRawSQLText(sAlias_BilledAssnAcctsOuter)
            .AddRawSQLText(" ON ")
            .AddRawSQLText(sAlias_BilledAssnOuter & "." & m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, False))
            .AddRawSQLText("=")
            .AddRawSQLText(sAlias_BilledAssnAcctsOuter & "." & m_schBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False))
            ' The aliases let the inner query correlate on Item_Number_or_Name with the outer,
            ' unaliased table.
            .AddWhereClause()
            .AddRawSQLText(sAlias_BilledAssnOuter & "." & m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name, False))
            .AddRawSQLText("=")
            .AddRawSQLText(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name, True))
            .AddRawSQLText("))")
            ' Type is tested last, so only Old_Telephone rows can ever be selected.
            .AddRawSQLText(" AND (")
            .AddSQLExpression(m_schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Type, True), "=", DTO.Table.BilledAssignment.ItemType.Old_Telephone, DbType.Byte)
            .AddRawSQLText("))")
         End With

      End Sub

   End Class
End Namespace
