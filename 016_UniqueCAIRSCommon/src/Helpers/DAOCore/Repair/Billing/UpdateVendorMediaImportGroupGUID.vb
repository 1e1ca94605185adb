' Fills in the vendor media import project group link on call records and on equipment service
' assigned items that already point at an import project file but have no group yet. Each pass
' opens its own connection and builds a parameterized update once. It then streams a select that
' joins the records to the import project file table and returns each record GUID with the group
' GUID taken from its file. For every row the update is refilled and run, and the progress sink is
' advanced by one. The interface entry point runs the call record pass first and the assigned item
' pass second, and a row the update fails to change throws and stops the current pass.
Imports System.Data.Common

Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CAIRS.Common.Helpers.Utility.Billing
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass.Progress
Imports Unique.Utilities.Search


Namespace Helpers.DAOCore.Repair.Billing

    Public Class UpdateVendorMediaImportGroupGUID
        Implements IDatabaseRepair

        Private m_daoManager As IDAOManager

        Public Sub New(p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub


        ''' <summary>
        ''' Run repair with putting up a message box upon failing to find object.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub RunRepair(p_modelState As ModelState, p_progress As IProgressMessage) _
            Implements IDatabaseRepair.RunRepair
            ' The two passes are independent, and each opens and closes its own connection.
            ' CurrentRecord keeps counting across both because the same sink is passed to each.
            RunRepairCallRecord(p_progress)
            RunRepairBilledAssignItem(p_progress)
        End Sub

        Public Sub RunRepairCallRecord(p_progress As IProgressMessage)
            Using cnx As IConnectionManager = DAOManager.CreateConnectionManager()
                cnx.OpenConnection()
                Dim cyclePlanLoader As New CyclePlanLoader(DAOManager)
                Dim helper As Helpers.Utility.Billing.BillingCyclePlan = cyclePlanLoader.Load(cnx)
                Dim schCallRecord As New Schema.CallRecord
                Dim schVendorMediaImportFile As New VendorMediaImportProjectFile
                ' The update command is built once, outside the read loop, and reused for every
                ' row by changing only its parameter values.
                Using dCmdUpdate As DbCommand = CreateCommandUpdateCallRecord(schCallRecord, cnx)
                    Using dCmdSelect As DbCommand = CreateSelectCallRecordCommand(schCallRecord, schVendorMediaImportFile)
                        Using dReader As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(dCmdSelect)
                            ' Ordinals are resolved once by unqualified column name, so the select
                            ' must return columns with exactly those names.
                            Dim ordCallRecordGuid As Integer = dReader.GetOrdinal(schCallRecord.Fn(Schema.CallRecord.Fields.GUID, False))
                            Dim ordVendorMediaImpGroupGUID As Integer = dReader.GetOrdinal(schVendorMediaImportFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID, False))
                            While dReader.Read()
                                Dim callRecordGuid As Guid = dReader.GetGuid(ordCallRecordGuid)
                                Dim newVendorMediaImportGroupGUID As Guid = dReader.GetGuid(ordVendorMediaImpGroupGUID)
                                ' Copies the file's group GUID onto the call record. After the
                                ' update the record no longer matches the select's IS NULL filter,
                                ' so a rerun skips it.
                                UpdateCallRecord(callRecordGuid, newVendorMediaImportGroupGUID, dCmdUpdate)
                                p_progress.CurrentRecord += 1
                                p_progress.UpdateStandardMessage("Updating call record/vendor media import association")
                            End While
                        End Using
                    End Using
                End Using
            End Using
        End Sub

        Private Function CreateCommandUpdateCallRecord(schCallRecord As Schema.CallRecord, cnx As IConnectionManager) As DbCommand
            Dim cmdBuilder As ICommandBuilder = cnx.CreateCommandBuilder()
            ' Produces UPDATE CallRecord SET group column = parameter, Is_Priced = 'True' WHERE
            ' GUID = parameter. The set value is added before the key, which is the order
            ' UpdateCallRecord relies on.
            cmdBuilder.AddRawSQLText("UPDATE ")
            cmdBuilder.AddRawSQLText(schCallRecord.TableName)
            cmdBuilder.AddSQLSetExpression(schCallRecord.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjGroupGUID, False), "=", Guid.Empty, DbType.Guid)
            ' Raw text with no parameter, so every call record updated here is also marked as
            ' priced.
            cmdBuilder.AddRawSQLText(", Is_Priced = 'True' ")
            cmdBuilder.AddWhereClause()
            cmdBuilder.AddSQLExpression(schCallRecord.Fn(Schema.CallRecord.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
            Return cmdBuilder.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Fills the first parameter with the group GUID and the second with the record GUID,
        ''' matching the order in which both update builders add them. This lets it serve the call
        ''' record command and the assigned item command alike.
        ''' </summary>
        Private Sub UpdateCallRecord(recordGuid As Guid, newPlanGuid As Guid, dCmdUpdate As DbCommand)
            Dim cntRecords As Integer
            dCmdUpdate.Parameters(0).Value = newPlanGuid
            dCmdUpdate.Parameters(1).Value = recordGuid
            cntRecords = dCmdUpdate.ExecuteNonQuery
            ' Zero rows changed means the record keyed by the GUID just read could not be updated.
            ' The exception ends the loop, and the enclosing Using blocks release the reader, the
            ' commands and the connection.
            If cntRecords = 0 Then
                Throw New ApplicationException("Failed to update VendorMediaProjectGroupGUID for CallRecord.")
            End If
        End Sub

        ''' <summary>
        ''' Selects the record GUID and the file's group GUID from CallRecord, inner-joined to the
        ''' import project file on the record's file GUID. Only rows whose file GUID IS NOT NULL and
        ''' whose group GUID IS NULL are kept.
        ''' </summary>
        Private Function CreateSelectCallRecordCommand(schCallRecord As Schema.CallRecord, schFile As VendorMediaImportProjectFile) As DbCommand
            Dim cmdBuilder As ICommandBuilder = DAOManager.CreateCommandBuilder
            cmdBuilder.AddRawSQLText("SELECT ")
            cmdBuilder.AddRawSQLText(schCallRecord.Fn(Schema.CallRecord.Fields.GUID, True))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID, True))
            cmdBuilder.AddFromClause()
            cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schCallRecord.TableName, schCallRecord.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID, False),
                                                          schFile.TableName, schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.GUID, False), True, Nothing, True))
            ' Both null conditions are joined with AND, so a row needs a file and must lack a
            ' group to be picked.
            Dim conSearch As New Group(SearchOperator.[And])
            Dim strVMIPGuid As String = schCallRecord.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID, False)
            Dim strVMIPGOrupGuid As String = schCallRecord.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjGroupGUID, False)
            conSearch.AddItemToSearch(New Item(strVMIPGuid, " IS NOT ", DBNull.Value, DbType.Guid, "CallRecord", SimpleSqlFunctionType.None))
            conSearch.AddItemToSearch(New Item(strVMIPGOrupGuid, " IS ", DBNull.Value, DbType.Guid, "CallRecord", SimpleSqlFunctionType.None))
            cmdBuilder.AddWhereClauseFromSearchGroup(conSearch, True)
            Return cmdBuilder.BuildDbCommand(True)
        End Function


        ''' <summary>
        ''' Follows the same flow as RunRepairCallRecord, applied to equipment service assigned
        ''' items.
        ''' </summary>
        Public Sub RunRepairBilledAssignItem(p_progress As IProgressMessage)
            Using cnx As IConnectionManager = DAOManager.CreateConnectionManager()
                cnx.OpenConnection()
                Dim cyclePlanLoader As New CyclePlanLoader(DAOManager)
                Dim helper As Helpers.Utility.Billing.BillingCyclePlan = cyclePlanLoader.Load(cnx)
                Dim schBASItem As New EquipmentServiceAssignedItem
                Dim schVendorMediaImportFile As New VendorMediaImportProjectFile
                Using dCmdUpdate As DbCommand = CreateCommandUpdateBilledAssignItem(schBASItem, cnx)
                    Using dCmdSelect As DbCommand = CreateSelectBilledAssignItemCommand(schBASItem, schVendorMediaImportFile)
                        Using dReader As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(dCmdSelect)
                            Dim ordBASGuid As Integer = dReader.GetOrdinal(schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID, False))
                            Dim ordVendorMediaImpGroupGUID As Integer = dReader.GetOrdinal(schVendorMediaImportFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID, False))
                            While dReader.Read()
                                Dim baGuid As Guid = dReader.GetGuid(ordBASGuid)
                                Dim newVendorMediaImportGroupGUID As Guid = dReader.GetGuid(ordVendorMediaImpGroupGUID)
                                ' UpdateCallRecord works here because it only fills parameters by
                                ' position on the command it receives.
                                UpdateCallRecord(baGuid, newVendorMediaImportGroupGUID, dCmdUpdate)
                                p_progress.CurrentRecord += 1
                                p_progress.UpdateStandardMessage("Updating billing/vendor media import association")
                            End While
                        End Using
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Unlike the call record update, this sets only the group column. The set value still
        ''' precedes the key parameter, which matches UpdateCallRecord.
        ''' </summary>
        Private Function CreateCommandUpdateBilledAssignItem(schBASItem As EquipmentServiceAssignedItem, cnx As IConnectionManager) As DbCommand
            Dim cmdBuilder As ICommandBuilder = cnx.CreateCommandBuilder()
            cmdBuilder.AddRawSQLText("UPDATE ")
            cmdBuilder.AddRawSQLText(schBASItem.TableName)
            cmdBuilder.AddSQLSetExpression(schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID, False), "=", Guid.Empty, DbType.Guid)
            cmdBuilder.AddWhereClause()
            cmdBuilder.AddSQLExpression(schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
            Return cmdBuilder.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Mirrors the call record select against the assigned item table, joined on its import
        ''' project file GUID and using the same two null filters.
        ''' </summary>
        Private Function CreateSelectBilledAssignItemCommand(schBASItem As EquipmentServiceAssignedItem, schFile As VendorMediaImportProjectFile) As DbCommand
            Dim cmdBuilder As ICommandBuilder = DAOManager.CreateCommandBuilder
            cmdBuilder.AddRawSQLText("SELECT ")
            cmdBuilder.AddRawSQLText(schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID, True))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID, True))
            cmdBuilder.AddFromClause()
            cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schBASItem.TableName, schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False),
                                                          schFile.TableName, schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.GUID, False), True, Nothing, True))
            Dim conSearch As New Group(SearchOperator.[And])
            Dim strVMIPGuid As String = schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False)
            Dim strVMIPGOrupGuid As String = schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID, False)
            conSearch.AddItemToSearch(New Item(strVMIPGuid, " IS NOT ", DBNull.Value, DbType.Guid, "EquipmentServiceAssignedItem", SimpleSqlFunctionType.None))
            conSearch.AddItemToSearch(New Item(strVMIPGOrupGuid, " IS ", DBNull.Value, DbType.Guid, "EquipmentServiceAssignedItem", SimpleSqlFunctionType.None))
            cmdBuilder.AddWhereClauseFromSearchGroup(conSearch, True)
            Return cmdBuilder.BuildDbCommand(True)
        End Function


        Private ReadOnly Property DAOManager As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property

    End Class
End Namespace
