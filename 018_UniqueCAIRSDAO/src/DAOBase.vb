' Deletes a record either by the GUID held in a model state or by the rows marked Deleted in a
' supplied DataSet. DoDelete runs an overridable check hook and change tracking. It then gets a
' connection and a transaction through DoDelete_ManageAssignmentTables, which first removes
' assignment rows. Next it issues the DELETE and, when a work order is given, writes a work-order
' related record and a log entry. The Connection and Transaction properties are shared state:
' DoDelete commits or rolls back only when Transaction was not already set. Reference-constraint
' failures from the database are turned into an "item in use" error.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.Utilities
Imports Unique.CAIRS.Core.Business

Partial Public Class DAOBase

    ''' <summary>
    ''' Empty by default and called first in DoDelete, so an override can throw here to stop a
    ''' delete before any tracking or database work happens.
    ''' </summary>
    Protected Overridable Sub DoDelete_CheckBeforeDelete(p_ModelState As ModelState)

    End Sub

    Protected Overridable Sub DoDelete(p_ModelState As ModelState)

        DoDelete_CheckBeforeDelete(p_ModelState)
        TrackChangesIfNeeded(p_ModelState)

        ' Without a "GUID" entry the model state is taken to carry a DataSet, and the whole delete
        ' goes through DoDelete_FromDataset instead.
        If p_modelState.HashTable.Contains("GUID") = False Then
            DoDelete_FromDataset(p_modelState)
            Exit Sub
        End If

        ' The value is converted through its string form, so either a Guid or a GUID string is
        ' accepted here.
        Dim DeleteRecordGUID As Guid = New Guid(p_modelState.HashTable("GUID").ToString)

        Dim HelperDAO As New DAOHelper

        Dim tran As System.Data.Common.DbTransaction = Nothing
        Dim modstateForWorkOrder As ModelState = Nothing

        Dim conn As System.Data.Common.DbConnection
        ' Borrows Me.Connection when one is set; otherwise it opens its own, and the Finally block
        ' closes it under the same condition.
        If Connection Is Nothing Then
            conn = HelperDAO.DB.CreateConnection
            conn.Open()
        Else
            conn = Me.Connection
        End If

        Try

            ' Always yields a transaction, either a new one on conn or the existing
            ' Me.Transaction; any assignment rows are already deleted under it.
            tran = DoDelete_ManageAssignmentTables(p_ModelState, DeleteRecordGUID, HelperDAO, conn)

            'get the fresh model only if we got work order guid
            If p_modelState.HashTable.Contains("WorkOrderGUID") AndAlso p_modelState.HashTable("WorkOrderGUID") IsNot Nothing Then


                ' The fresh model state is read before DoDelete_Execute runs, while the record
                ' still exists, and its ActionKey is switched to the delete key for the work-order
                ' log.
                If m_settings.Actions.SelectKey IsNot Nothing Then
                    ' DirectCast needs a boxed Guid here; a GUID string in "WorkOrderGUID" would
                    ' throw InvalidCastException.
                    Dim WorkOrderGUID As Guid = DirectCast(p_modelState.HashTable("WorkOrderGUID"), Guid)
                    modstateForWorkOrder = GetFreshModelState(DeleteRecordGUID, WorkOrderGUID)
                    modstateForWorkOrder.ActionKey = m_settings.Actions.DeleteKey

                End If

            End If


            DoDelete_Execute(DeleteRecordGUID, HelperDAO, tran)


            If modstateForWorkOrder IsNot Nothing Then
                ' Uses the same connection and transaction as the DELETE, so a failure here rolls
                ' the delete back when this method owns the transaction.
                DoDelete_ManageWorkOrderRelatedRecords(modstateForWorkOrder, DeleteRecordGUID, conn, tran)
                modstateForWorkOrder.Dispose()
            End If

            ' A transaction supplied through Me.Transaction is left for its owner to commit.
            If tran IsNot Nothing AndAlso Me.Transaction Is Nothing Then
                tran.Commit()
            End If

        Catch ex As Exception
            If tran IsNot Nothing AndAlso Me.Transaction Is Nothing Then
                tran.Rollback()
            End If
            ' DoDelete_Execute wraps a reference-constraint DbException in a UniqueException, so
            ' the original database error is found as InnerException here.
            If m_settings.Actions.DeleteKey = "PortalRequest.DELETE" AndAlso TypeOf ex.InnerException Is System.Data.Common.DbException AndAlso ex.InnerException.Message.Contains("conflicted with the REFERENCE constraint") Then
                Throw New ApplicationException("Cannot delete a General Order that already has a work package attached. To close general order, cancel or complete work packages before setting Project Close Date.", ex)
            Else
                Throw ex
            End If
        Finally
            If Connection Is Nothing Then conn.Close()
        End Try

    End Sub

    Protected Sub DoDelete_ManageWorkOrderRelatedRecords(p_ModelState As ModelState, deleteRecordGuid As Guid, Optional conn As System.Data.Common.DbConnection = Nothing, Optional trans As System.Data.Common.DbTransaction = Nothing)

        Dim WorkOrderGUID As Guid = GuidHelper.ObjectToGuid(p_ModelState.HashTable("WorkOrderGUID"))
        ' An empty or missing work order GUID means there is nothing to link or log.
        If WorkOrderGUID = Guid.Empty Then Exit Sub

        Dim ParentGuid As Guid = deleteRecordGuid
        If CreateWorkOrderRelatedRecord(WorkOrderGUID, ParentGuid, p_ModelState, conn, trans) = False Then Throw New Exception("Error adding work order related record, call Contoso")

        ' The work-order log entry is written only when a component name is configured.
        If m_settings.ComponentName <> String.Empty Then
            Me.DoWorkOrderLogbyName(p_ModelState.ActionKey, p_ModelState, WorkOrderGUID, m_settings.ComponentName)
        End If

    End Sub

    Protected Function DoDelete_ManageAssignmentTables(p_modelState As ModelState, deleteRecordGUID As Guid, daoHelper As DAOHelper, cnx As System.Data.Common.DbConnection) As System.Data.Common.DbTransaction

        Dim tran As System.Data.Common.DbTransaction

        ' When either assignment setting is present, the assignment rows are deleted first under
        ' the transaction; otherwise the method only opens or reuses a transaction.
        If Me.m_settings.AssignmentGUIDFieldName IsNot Nothing OrElse Me.m_settings.BilledAssignmentAssocSchema IsNot Nothing Then
            If Transaction Is Nothing Then
                tran = cnx.BeginTransaction
            Else
                tran = Me.Transaction
            End If

            Try
                If DoDeleteAssignmentRecord(deleteRecordGUID, daoHelper, tran) = False Then
                    Throw New Exception("Error deleting assignment record")
                End If
            Catch
                ' Rolls back only a transaction it began itself, then rethrows with the original
                ' stack.
                If Transaction Is Nothing Then tran.Rollback()
                Throw
            End Try
        Else
            If Transaction Is Nothing Then
                tran = cnx.BeginTransaction
            Else
                tran = Me.Transaction
            End If
        End If

        Return tran
    End Function

    Protected Overridable Sub DoDelete_Execute(deleteRecordGuid As Guid, daoHelper As DAOHelper, Optional transaction As System.Data.Common.DbTransaction = Nothing)

        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        'Add the record guid to the sql to delete the current record
        builder.AddRawSQLText("DELETE ")
        ' The table name is concatenated into the SQL, while the GUID goes in as a typed Guid
        ' expression through AddSQLExpression.
        builder.AddRawSQLText(" FROM " & m_settings.SourceSchema.TableOrViewName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(Me.m_settings.DeleteFieldName, "=", deleteRecordGuid, DbType.Guid)

        Dim cmdDelete As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        cmdDelete.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        If transaction IsNot Nothing Then
            cmdDelete.Transaction = transaction
            ' A command enlisted in a transaction must run on that transaction's connection, so
            ' both are set together.
            cmdDelete.Connection = transaction.Connection
        End If

        Try
            If transaction IsNot Nothing Then
                cmdDelete.ExecuteNonQuery()
            Else
                ' Without a transaction the helper's DB object runs the command and handles its
                ' own connection.
                daoHelper.DB.ExecuteNonQuery(cmdDelete)
            End If

        Catch ex As System.Data.Common.DbException
            ' Only DbException is routed to the overridable handler; other exceptions propagate
            ' unchanged.
            DoDelete_ManageDbException(ex, daoHelper, deleteRecordGuid)
        End Try
    End Sub


    Protected Overridable Sub DoDelete_ManageDbException(ex As System.Data.Common.DbException, daoHelper As DAOHelper, deleteRecordGuid As Guid)
        ' Detection relies on the database's error text containing "conflicted with the REFERENCE
        ' constraint"; any other database error is rethrown as is.
        If ex.Message.Contains("conflicted with the REFERENCE constraint") Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            Throw ex
        End If

    End Sub
    Protected Overridable Sub DoDelete_ManageDbException(ex As System.Data.Common.DbException, dsDataToDelete As DataSet)
        If ex.Message.Contains("conflicted with the REFERENCE constraint") Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            Throw ex
        End If

    End Sub
    Protected Overridable Sub DoDelete_ManageDbException_ThrowItemInUseError(ex As System.Data.Common.DbException)
        ' The resource message is formatted with NameOfData to say which kind of data is still in
        ' use.
        Dim msg As String = String.Format(My.Resources.ItemCurrentlyInUse, m_settings.NameOfData)
        Throw New UniqueException(msg, ex)
    End Sub

    'This is used if a dataset is given instead of a parent guid to delete
    Protected Overridable Sub DoDelete_FromDataset(p_ModelState As ModelState)
        ' Expects the DataSet under the "DataSet" key; only its first table is examined for
        ' deleted rows.
        Dim dsDataToDelete As DataSet = DirectCast(p_ModelState.HashTable("DataSet"), DataSet)
        Dim DisplayKeyForDelete As String = Me.GetAlternateDisplayKeyFromModelState(p_ModelState, m_settings.Displays.InsertUpdate)

        Dim helperDao As New DAOHelper
        Dim conn As System.Data.Common.DbConnection
        Dim isNewConnection As Boolean
        If Connection Is Nothing Then
            isNewConnection = True
            conn = helperDao.DB.CreateConnection
            conn.Open()
            ' The new connection is stored on Me.Connection so DisplayBuilderHelper and the
            ' assignment cleanup share it; it is cleared again in Finally.
            Connection = conn
        Else
            isNewConnection = False
            conn = Me.Connection
        End If

        Try

            Try

                For Each row As DataRow In dsDataToDelete.Tables(0).Rows
                    ' Deleted rows have no current values, so the GUID is read from the Original
                    ' version, and rows with a null GUID are skipped.
                    If row.RowState = DataRowState.Deleted Then
                        If dsDataToDelete.Tables(0).Columns.Contains("GUID") Then
                            If row("GUID", DataRowVersion.Original) IsNot DBNull.Value Then
                                Dim dataGuid As Guid = DirectCast(row("GUID", DataRowVersion.Original), Guid)
                                ' The first deleted row creates the transaction and stores it on
                                ' Transaction; later rows reuse it, so all assignment deletes
                                ' share one transaction.
                                If Transaction Is Nothing Then
                                    Transaction = DoDelete_ManageAssignmentTables(p_ModelState, dataGuid, helperDao, conn)

                                Else
                                    DoDelete_ManageAssignmentTables(p_ModelState, dataGuid, helperDao, conn)
                                End If

                            End If
                        End If
                    End If
                Next

                Dim builderHelper As New DisplayBuilderHelper(p_ModelState, Me.Transaction, Me.Connection, m_settings)
                Dim blnDelete As Boolean = DoDelete_FromDataset_Execute(p_ModelState, builderHelper, dsDataToDelete, DisplayKeyForDelete)

                ' Commits or rolls back only when this method opened the connection; a False
                ' result from the delete rolls the whole batch back.
                If isNewConnection = True AndAlso Transaction IsNot Nothing Then
                    If blnDelete = True Then
                        Transaction.Commit()
                    Else
                        Transaction.Rollback()
                    End If
                End If
                ' The outcome goes back to the caller through the "ReturnValue" entry rather than
                ' a return value.
                p_ModelState.HashTable("ReturnValue") = blnDelete


            Catch ex As System.Data.Common.DbException
                DoDelete_ManageDbException(ex, dsDataToDelete)
            End Try

        Finally
            ' Shared Connection and Transaction are reset before closing, so later calls on this
            ' object do not pick up a closed connection.
            If isNewConnection = True Then
                Connection = Nothing
                Transaction = Nothing
                conn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Overridable point for the dataset delete; by default it passes the rows and display key to
    ''' DeleteDataForDisplay and returns its success flag.
    ''' </summary>
    Protected Overridable Function DoDelete_FromDataset_Execute(p_ModelState As ModelState, displayHelper As DisplayBuilderHelper, dsDataToDelete As DataSet, displayKey As String) As Boolean
        Dim blnDelete As Boolean = displayHelper.DeleteDataForDisplay(dsDataToDelete, displayKey)
        Return blnDelete
    End Function


End Class
