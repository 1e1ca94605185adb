' Defines database conversion steps. Each one inherits BaseConvertData and overrides members that
' give its name, the version it is tied to, when it runs relative to table and view creation, and
' whether it is skipped or always run, plus RunConversion for the work itself. The first six steps
' build a SQL Server DAO manager from params.ConnectionStringSQL and hand the whole job to a
' repair helper's RunRepair, passing params.Progress. The three billed-assignment steps instead
' issue SqlClient commands on params.DBConnection. A private transaction field ties each step's
' queries, updates or inserts together so they commit or roll back as one unit. The billing cycle
' plan step resolves its column names but overrides only metadata members.
Imports Unique.CoreBase
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.FK
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Utility
Imports Unique.Xpressions.DataInterface

Namespace Schema
   Partial Public Class Conversions

      Partial Public Class Convert4_0_10_911NenaStatus
         Inherits BaseConvertData

#Region " Override Functions "

         ''' <summary>
         ''' Takes no data from params except the connection string and the progress reporter. The
         ''' DAO manager is built fresh here rather than reusing params.DBConnection, and the
         ''' Fix911NenaStatus helper does all reading and writing itself.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim fix911NenaStatus As Common.Helpers.DAOCore.Repair.Nena911.Fix911NenaStatus = _
                New Common.Helpers.DAOCore.Repair.Nena911.Fix911NenaStatus(daoManager)
            fix911NenaStatus.RunRepair(params.Progress)
         End Sub

         ''' <summary>
         ''' Returning False leaves this step eligible to run. Its name, version and timing come
         ''' from BaseConvertData or elsewhere, not from this block.
         ''' </summary>
         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

#End Region


      End Class

      Public Class Convert4_0_10_ConnectivityOrder
         Inherits BaseConvertData

#Region " Override Functions "

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "Fix the Connectivity Order"
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.10.2"
            End Get
         End Property

         Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
               ' Every RunBeforeSetting in this file returns AfterTableAndViewCreation, so all
               ' these steps are scheduled after the schema objects they query have been created.
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         ''' <summary>
         ''' Follows the same shape as the other helper-based steps: build a DAO manager from the
         ''' connection string, construct the helper with it, then make one RunRepair call that
         ''' reports through params.Progress.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim connectivityOrder As Common.Helpers.DAOCore.Repair.Connectivity.FixConnectivityOrder = _
                New Common.Helpers.DAOCore.Repair.Connectivity.FixConnectivityOrder(daoManager)
            connectivityOrder.RunRepair(params.Progress)
         End Sub

         ''' <summary>
         ''' This is the only SkipThisConversion in this file that returns True, so this step is
         ''' flagged to be skipped even though its RunConversion is fully written.
         ''' </summary>
         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return True
            End Get
         End Property

#End Region


      End Class

      ''' <summary>
      ''' Wraps the UpdateIsPricedFlag call record helper under version 4.0.10.16. It adds nothing
      ''' beyond the shared helper pattern.
      ''' </summary>
      Public Class Convert4_0_10_UpdateIsPricedFlag
         Inherits BaseConvertData

#Region " Override Functions "

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "Update call record pricing flag"
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.10.16"
            End Get
         End Property

         Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         ''' <summary>
         ''' The helper receives only the DAO manager. Any filtering of which call records to touch
         ''' therefore happens inside UpdateIsPricedFlag, not here.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim updateCallRecordPriceFlag As Common.Helpers.DAOCore.Repair.CallRecord.UpdateIsPricedFlag = _
                New Common.Helpers.DAOCore.Repair.CallRecord.UpdateIsPricedFlag(daoManager)
            updateCallRecordPriceFlag.RunRepair(params.Progress)
         End Sub

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

#End Region


      End Class

      ''' <summary>
      ''' Wraps the ConvertToCallNumber billing conversion helper, named for call accounting
      ''' entries, under version 4.0.11.109.
      ''' </summary>
      Public Class Convert4_0_11_ConvertToCallNumber
         Inherits BaseConvertData

#Region " Override Functions "

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "Convert to call accounting entries"
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.11.109"
            End Get
         End Property

         Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         ''' <summary>
         ''' Hands the whole conversion to ConvertToCallNumber.Conversion. Progress and failures
         ''' surface through that helper's RunRepair, since nothing here catches exceptions.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim convertToCallAccounting As Common.Helpers.DAOCore.Repair.Billing.ConvertToCallNumber.Conversion = _
                New Common.Helpers.DAOCore.Repair.Billing.ConvertToCallNumber.Conversion(daoManager)
            convertToCallAccounting.RunRepair(params.Progress)
         End Sub

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

#End Region


      End Class

      ''' <summary>
      ''' Wraps the helper that deletes duplicate DirectoryLine and Telephone billed assignment
      ''' records under version 4.0.11.39.
      ''' </summary>
      Public Class Convert4_0_11_DeleteDuplicateDirectoryLineTelephoneBilledAssignmentRecords
         Inherits BaseConvertData

#Region " Override Functions "

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "Delete invalid DirectoryLine & Telephone Billed Assignment records"
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.11.39"
            End Get
         End Property

         Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         ''' <summary>
         ''' The deletion runs through the helper's own DAO manager, so it is not part of any
         ''' transaction opened on params.DBConnection.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim deleteInvalidDirTeleBilledAssignments As Common.Helpers.DAOCore.Repair.BilledAssignment.DeleteDuplicateDirectoryLineTelephoneBilledAssignmentRecords = _
                New Common.Helpers.DAOCore.Repair.BilledAssignment.DeleteDuplicateDirectoryLineTelephoneBilledAssignmentRecords(daoManager)
            deleteInvalidDirTeleBilledAssignments.RunRepair(params.Progress)
         End Sub

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

         ''' <summary>
         ''' Explicitly returns False. It and the system-defaults step below are the only two
         ''' AlwaysRun overrides in this file.
         ''' </summary>
         Public Overrides ReadOnly Property AlwaysRun() As Boolean
            Get
               Return False
            End Get
         End Property

#End Region


      End Class

      ''' <summary>
      ''' Wraps the inventory helper that updates quantity values related to inventory policy, under
      ''' version 4.0.11.52.
      ''' </summary>
      Public Class Convert4_0_11_UpdateManageIndividualItemQuantityValues
         Inherits BaseConvertData

#Region " Override Functions "

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "Update Inventory Policy - Related Quantity Values"
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.11.52"
            End Get
         End Property

         Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         ''' <summary>
         ''' Constructs UpdateInventoryPolicyRelatedQuantityValues with the DAO manager and lets its
         ''' RunRepair do the work.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim updateManageIndividualItemQuantity As Common.Helpers.DAOCore.Repair.Inventory.UpdateInventoryPolicyRelatedQuantityValues = _
                New Common.Helpers.DAOCore.Repair.Inventory.UpdateInventoryPolicyRelatedQuantityValues(daoManager)
            updateManageIndividualItemQuantity.RunRepair(params.Progress)
         End Sub

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

#End Region


      End Class

      ''' <summary>
      ''' Wraps the helper that rewrites system default settings under version 4.0.11.11.
      ''' </summary>
      Public Class Convert4_0_11_UpdateSystemDefaultSettings
         Inherits BaseConvertData

#Region " Override Functions "

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "Update system default data"
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.11.11"
            End Get
         End Property

         Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         ''' <summary>
         ''' Delegates to UpdateSystemDefaultSettings. Because AlwaysRun returns True below, this is
         ''' the step in the file flagged to run every time instead of only once.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim updateDefaultSettings As Common.Helpers.DAOCore.Repair.Settings.UpdateSystemDefaultSettings = _
                New Common.Helpers.DAOCore.Repair.Settings.UpdateSystemDefaultSettings(daoManager)
            updateDefaultSettings.RunRepair(params.Progress)
         End Sub

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

         ''' <summary>
         ''' Returns True, in contrast to the duplicate-deletion step's False.
         ''' </summary>
         Public Overrides ReadOnly Property AlwaysRun() As Boolean
            Get
               Return True
            End Get
         End Property

#End Region


      End Class

      Partial Public Class ConvertBilledAssignmentCallsByExtension
         Inherits BaseConvertData
         ''' <summary>
         ''' These schema objects are used only to look up physical table and column names through
         ''' Fn. Every SQL string below is assembled from those names.
         ''' </summary>
         Private schBASCExt As BilledAssignmentCallsByExtension
         Private schCallRecord As CallRecord

         ''' <summary>
         ''' Column names on the by-extension summary table: the row key, the billed history it
         ''' belongs to, the two totals being filled in, and the directory number used to find
         ''' matching calls.
         ''' </summary>
         Private fldGUID As String
         Private fldHistory_GUID As String
         Private fldCallCount As String
         Private fldTotMinute As String
         Private fldBCallExt As String

         ''' <summary>
         ''' Aliases given in the COUNT/SUM query of GetCallCountTotalMinutesAgain.
         ''' UpdateAssignmentName reads the result row by these names, so the alias text in the SQL
         ''' and these constants must change together.
         ''' </summary>
         Private Const Call_Count As String = "Call_Count"
         Private Const Tot_Minute As String = "Tot_Minute"

         ''' <summary>
         ''' Column names on the call record table. Extension and BilledHistoryGUID select the calls
         ''' for one summary row, and Duration is summed into the total.
         ''' </summary>
         Private fldRCallExt As String
         Private fldRBHGuid As String
         Private fldDuration As String

         ''' <summary>
         ''' Shared by RunConversion and both query helpers so that every command can be enlisted in
         ''' the same transaction. It holds Nothing until RunConversion begins one.
         ''' </summary>
         Private m_convertTransaction As SqlClient.SqlTransaction

         ''' <summary>
         ''' Resolves all column names once per instance, so no schema lookups happen inside the
         ''' per-row loop.
         ''' </summary>
         Public Sub New()
            Me.schBASCExt = New BilledAssignmentCallsByExtension()
            Me.fldGUID = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.GUID)
            Me.fldHistory_GUID = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.BilledHistoryGUID)
            Me.fldCallCount = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.Call_Count)
            Me.fldTotMinute = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.Total_Minutes)
            Me.fldBCallExt = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.Directory_Number)

            Me.schCallRecord = New CallRecord()
            Me.fldRCallExt = Me.schCallRecord.Fn(CallRecord.Fields.Extension)
            Me.fldRBHGuid = Me.schCallRecord.Fn(CallRecord.Fields.BilledHistoryGUID)
            Me.fldDuration = Me.schCallRecord.Fn(CallRecord.Fields.Duration)
         End Sub

#Region " Concret Object Functions "

         Public Overrides ReadOnly Property RunBeforeSetting() As Unique.CAIRS.Common.Schema.IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "BilledAssignment Calls By Extension"
            End Get
         End Property

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.5.137"
            End Get
         End Property

         ''' <summary>
         ''' Reads the rows still missing a total, then recomputes and writes both totals for each
         ''' row inside one transaction. Either every listed row is updated, or any failure rolls
         ''' all of them back and rethrows to the caller.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            ' This runs before BeginTransaction. On a new instance m_convertTransaction is still
            ' Nothing, so the selection runs directly on the connection.
            Dim basExtDT As DataTable = GetListOfBilledAssignmentCallsByExtension(params.DBConnection)
            Dim basCallTypeGUID As Guid
            Dim basHistoryGUID As Guid
            Dim directoryNum As String

            Try
               ' We have a Table full of BilledAssignmentCallType GUIDs that have no 
               ' MonthlyMinutes or Call_Count values.
               m_convertTransaction = params.DBConnection.BeginTransaction

               ' Each row supplies the key to update and the two values that pick its calls: the
               ' billed history GUID and the directory number, which is compared with the call
               ' record's Extension column.
               For Each basRow As DataRow In basExtDT.Rows
                  basCallTypeGUID = GuidHelper.ObjectToGuid(basRow(Me.fldGUID))
                  basHistoryGUID = GuidHelper.ObjectToGuid(basRow(Me.fldHistory_GUID))
                  directoryNum = basRow.Item(Me.fldBCallExt).ToString

                  UpdateAssignmentName(params.DBConnection, basCallTypeGUID, basHistoryGUID, directoryNum)
               Next
               m_convertTransaction.Commit()

               m_convertTransaction = params.DBConnection.BeginTransaction

            Catch ex As Exception
               ' Rolling back before Throw leaves no pending updates from this step on the
               ' connection when the error reaches the caller.
               m_convertTransaction.Rollback()
               Throw
            Finally
               m_convertTransaction.Dispose()
            End Try
         End Sub

         ''' <summary>
         ''' Recounts the calls for one summary row and overwrites its Call_Count and Total_Minutes.
         ''' For example, a row whose history has three calls on its directory number, with
         ''' durations 4, 6 and 0, gets Call_Count 3 and Total_Minutes 10.
         ''' </summary>
         Private Sub UpdateAssignmentName(ByVal dbConn As SqlClient.SqlConnection, _
                                          ByVal basCallTypeGUID As Guid, _
                                          ByVal basHistoryGUID As Guid, _
                                          ByVal directoryNum As String)
            Dim dbComm As New SqlClient.SqlCommand()
            Dim dbAdp As New SqlClient.SqlDataAdapter()
            Dim totMinutes As Double
            Dim sqlStr As String
            Dim callCount As Integer

            ' Get the CallCount and TotalMinutes
            Dim callCountAgain As DataTable = GetCallCountTotalMinutesAgain(dbConn, basHistoryGUID, directoryNum)
            If callCountAgain.Rows.Count > 0 Then
               ' COUNT(*) without GROUP BY returns exactly one row even when no call records
               ' match, so this branch runs for every listed row, and a row whose history has no
               ' matching calls gets a Call_Count and Total_Minutes of 0.
               callCount = CInt(callCountAgain.Rows(0).Item(Call_Count))
               ' SUM over zero matching calls yields NULL. This check keeps CDbl from failing on
               ' DBNull, and totMinutes keeps the 0 it was declared with.
               If Not IsDBNull(callCountAgain.Rows(0).Item(Tot_Minute)) Then
                  totMinutes = CDbl(callCountAgain.Rows(0).Item(Tot_Minute))
               End If

               ' Develop Update SQL String
               sqlStr = "UPDATE " & Me.schBASCExt.TableName
               ' Build the Modified Part of the SQL Statement.
               sqlStr = sqlStr & " SET " & Me.fldTotMinute & " = @totMinutes, "
               ' Writing non-null values to both columns removes the row from the WHERE filter in
               ' GetListOfBilledAssignmentCallsByExtension, so a later run touches only rows that
               ' still lack a value.
               sqlStr = sqlStr & Me.fldCallCount & " = @callCount"
               ' The row is located by its GUID, inserted as text. The two computed totals go in
               ' as typed parameters: Double for minutes and Integer for the count.
               sqlStr = sqlStr & " WHERE " & Me.fldGUID & " = '" & basCallTypeGUID.ToString & "'"

               dbComm.Connection = dbConn
               dbComm.CommandText = sqlStr
               dbComm.Parameters.AddWithValue("@totMinutes", totMinutes)
               dbComm.Parameters.AddWithValue("@callCount", callCount)
               ' SqlClient refuses to execute a command on a connection with a pending local
               ' transaction unless the command is enlisted in it. This assignment is what lets
               ' ExecuteNonQuery run inside the loop.
               dbComm.Transaction = m_convertTransaction
               dbComm.ExecuteNonQuery()
            End If
         End Sub

         ''' <summary>
         ''' Returns GUID, billed history GUID and directory number for rows where either total is
         ''' NULL. A row with only one NULL column is still listed, and both of its values get
         ''' rewritten.
         ''' </summary>
         Private Function GetListOfBilledAssignmentCallsByExtension(ByVal dbConn As SqlClient.SqlConnection) As DataTable
            Dim answerDT As New DataTable
            Dim dbAdapter As New SqlClient.SqlDataAdapter

            Dim sqlStr As String = "SELECT " & Me.fldGUID & "," & Me.fldHistory_GUID & "," & Me.fldBCallExt
            sqlStr = sqlStr & " FROM " & Me.schBASCExt.TableName
            sqlStr = sqlStr & " WHERE " & Me.fldTotMinute & " is Null or " & Me.fldCallCount & " is Null"
            Dim dbCommand As New SqlClient.SqlCommand(sqlStr, dbConn)

            Try
               dbCommand.Transaction = m_convertTransaction
               dbAdapter.SelectCommand = dbCommand
               dbAdapter.Fill(answerDT)
            Catch ex As Exception
               ' Wraps any failure in a new exception with a message, keeping the original as
               ' InnerException.
               Throw New Exception("Failed to get ""BilledAssignmentCallsByType GUIDs"" from BilledAssignmentCallsByType Table ", ex)
            End Try

            Return answerDT
         End Function

         Private Function GetCallCountTotalMinutesAgain(ByVal dbConn As SqlClient.SqlConnection, ByVal basHistoryGUID As Guid, ByVal dirNum As String) As DataTable
            Dim callCountDT As New DataTable
            Dim dbAdapter As New SqlClient.SqlDataAdapter

            Dim sqlStr As String = "SELECT COUNT(*) AS Call_Count, SUM(" & Me.fldDuration & ") AS Tot_Minute"
            sqlStr = sqlStr & " FROM " & Me.schCallRecord.TableName
            sqlStr = sqlStr & " WHERE " & Me.fldRBHGuid & " = '" & basHistoryGUID.ToString & "' and "
            sqlStr = sqlStr & Me.fldRCallExt & " = @dirNum"
            Dim dbCommand As New SqlClient.SqlCommand(sqlStr, dbConn)
            dbCommand.Parameters.AddWithValue("@dirNum", dirNum)

            Try
               ' RunConversion calls this from inside its loop while the transaction is open, so
               ' the command must be enlisted for the same reason as the update.
               dbCommand.Transaction = m_convertTransaction
               dbAdapter.SelectCommand = dbCommand
               dbAdapter.Fill(callCountDT)
            Catch ex As Exception
               Throw New Exception("Failed to get ""CallRecord CallType count "" from CallRecord Table ", ex)
            End Try

            Return callCountDT
         End Function

#End Region

      End Class

      Partial Public Class ConvertBilledAssignmentCallsByType
         Inherits BaseConvertData
         ''' <summary>
         ''' Mirrors the by-extension step, except that summary rows are keyed by call type. Calls
         ''' are matched on CallRecord Call_Type instead of Extension.
         ''' </summary>
         Private schBASCType As BilledAssignmentCallsByType
         Private schCallRecord As CallRecord

         Private fldGUID As String
         Private fldHistory_GUID As String
         Private fldCallCount As String
         Private fldTotMinute As String
         Private fldBCallType As String

         Private Const Call_Count As String = "Call_Count"
         Private Const Tot_Minute As String = "Tot_Minute"

         Private fldRCallType As String
         Private fldRBHGuid As String
         Private fldDuration As String

         ''' <summary>
         ''' Opened in RunConversion and read by every command in this class. It is Nothing before
         ''' the first transaction begins.
         ''' </summary>
         Private m_convertTransaction As SqlClient.SqlTransaction

         ''' <summary>
         ''' Resolves the by-type table's column names and the call record's Call_Type,
         ''' BilledHistoryGUID and Duration names once per instance.
         ''' </summary>
         Public Sub New()
            Me.schBASCType = New BilledAssignmentCallsByType()
            Me.fldGUID = Me.schBASCType.Fn(BilledAssignmentCallsByType.Fields.GUID)
            Me.fldHistory_GUID = Me.schBASCType.Fn(BilledAssignmentCallsByType.Fields.BilledHistoryGUID)
            Me.fldCallCount = Me.schBASCType.Fn(BilledAssignmentCallsByType.Fields.Call_Count)
            Me.fldTotMinute = Me.schBASCType.Fn(BilledAssignmentCallsByType.Fields.Total_Minutes)
            Me.fldBCallType = Me.schBASCType.Fn(BilledAssignmentCallsByType.Fields.Call_Type)

            Me.schCallRecord = New CallRecord()
            Me.fldRCallType = Me.schCallRecord.Fn(CallRecord.Fields.Call_Type)
            Me.fldRBHGuid = Me.schCallRecord.Fn(CallRecord.Fields.BilledHistoryGUID)
            Me.fldDuration = Me.schCallRecord.Fn(CallRecord.Fields.Duration)
         End Sub

#Region " Concret Object Functions "

         Public Overrides ReadOnly Property RunBeforeSetting() As Unique.CAIRS.Common.Schema.IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "BilledAssignment Calls By Type"
            End Get
         End Property

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.5.135"
            End Get
         End Property

         ''' <summary>
         ''' Lists the by-type rows missing a total, then updates each one in a single transaction
         ''' that commits after the last row or rolls back everything on the first failure.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            Dim basTypeDT As DataTable = GetListOfBilledAssignmentCallsByType(params.DBConnection)
            Dim basCallTypeGUID As Guid
            Dim basHistoryGUID As Guid
            Dim basType As String

            Try
               ' We have a Table full of BilledAssignmentCallType GUIDs that have no 
               ' MonthlyMinutes or Call_Count values.
               m_convertTransaction = params.DBConnection.BeginTransaction

               ' Each row gives its own key, its billed history and its call type string. The call
               ' type string selects matching call records by exact equality with Call_Type.
               For Each basRow As DataRow In basTypeDT.Rows
                  basCallTypeGUID = GuidHelper.ObjectToGuid(basRow(Me.fldGUID))
                  basHistoryGUID = GuidHelper.ObjectToGuid(basRow(Me.fldHistory_GUID))
                  basType = basRow.Item(Me.fldBCallType).ToString

                  UpdateAssignmentName(params.DBConnection, basCallTypeGUID, basHistoryGUID, basType)
               Next
               m_convertTransaction.Commit()

               m_convertTransaction = params.DBConnection.BeginTransaction

            Catch ex As Exception
               m_convertTransaction.Rollback()
               Throw
            Finally
               m_convertTransaction.Dispose()
            End Try
         End Sub

         ''' <summary>
         ''' Recounts the calls of one billed history and call type and writes the count and summed
         ''' duration back to the row. For example, two calls of that type with durations 5 and 7
         ''' give Call_Count 2 and Total_Minutes 12.
         ''' </summary>
         Private Sub UpdateAssignmentName(ByVal dbConn As SqlClient.SqlConnection, _
                                          ByVal basCallTypeGUID As Guid, _
                                          ByVal basHistoryGUID As Guid, _
                                          ByVal basType As String)
            Dim dbComm As New SqlClient.SqlCommand()
            Dim dbAdp As New SqlClient.SqlDataAdapter()
            Dim newName As New Unique.Framework.DataMask.MaskDropdown()
            Dim totMinutes As Double
            Dim sqlStr As String
            Dim callCount As Integer

            ' Get the CallCount and TotalMinutes
            Dim callCountAgain As DataTable = GetCallCountTotalMinutesAgain(dbConn, basHistoryGUID, basType)
            ' COUNT(*) with no GROUP BY always yields one row, so this branch runs for every
            ' listed row. A history with no calls of that type is written as 0 and 0.
            If callCountAgain.Rows.Count > 0 Then
               callCount = CInt(callCountAgain.Rows(0).Item(Call_Count))
               ' With no matching calls, SUM returns NULL. This check skips the conversion, and
               ' totMinutes remains 0.
               If Not IsDBNull(callCountAgain.Rows(0).Item(Tot_Minute)) Then
                  totMinutes = CDbl(callCountAgain.Rows(0).Item(Tot_Minute))
               End If

               ' Develop Update SQL String
               sqlStr = "UPDATE " & Me.schBASCType.TableName
               ' Build the Modified Part of the SQL Statement.
               sqlStr = sqlStr & " SET " & Me.fldTotMinute & " = @totMinutes, "
               sqlStr = sqlStr & Me.fldCallCount & " = @callCount"
               ' The GUID of the by-type row is inlined into the WHERE clause, so only that single
               ' summary row changes.
               sqlStr = sqlStr & " WHERE " & Me.fldGUID & " = '" & basCallTypeGUID.ToString & "'"

               dbComm.Connection = dbConn
               dbComm.CommandText = sqlStr
               dbComm.Parameters.AddWithValue("@totMinutes", totMinutes)
               dbComm.Parameters.AddWithValue("@callCount", callCount)
               ' Enlisting the command in the open transaction is required by SqlClient and also
               ' makes this update part of the all-or-nothing commit in RunConversion.
               dbComm.Transaction = m_convertTransaction
               dbComm.ExecuteNonQuery()
            End If
         End Sub

         ''' <summary>
         ''' Selects key, billed history and call type for by-type rows where either Total_Minutes
         ''' or Call_Count is NULL. Once both are filled, a row never appears here again.
         ''' </summary>
         Private Function GetListOfBilledAssignmentCallsByType(ByVal dbConn As SqlClient.SqlConnection) As DataTable
            Dim answerDT As New DataTable
            Dim dbAdapter As New SqlClient.SqlDataAdapter

            Dim sqlStr As String = "SELECT " & Me.fldGUID & "," & Me.fldHistory_GUID & "," & Me.fldBCallType
            sqlStr = sqlStr & " FROM " & Me.schBASCType.TableName
            sqlStr = sqlStr & " WHERE " & Me.fldTotMinute & " is Null or " & Me.fldCallCount & " is Null"
            Dim dbCommand As New SqlClient.SqlCommand(sqlStr, dbConn)

            Try
               dbCommand.Transaction = m_convertTransaction
               dbAdapter.SelectCommand = dbCommand
               dbAdapter.Fill(answerDT)
            Catch ex As Exception
               Throw New Exception("Failed to get ""BilledAssignmentCallsByType GUIDs"" from BilledAssignmentCallsByType Table ", ex)
            End Try

            Return answerDT
         End Function

         ''' <summary>
         ''' Counts and sums the durations of call records for one billed history and call type,
         ''' returning the result under the Call_Count and Tot_Minute aliases that
         ''' UpdateAssignmentName reads.
         ''' </summary>
         Private Function GetCallCountTotalMinutesAgain(ByVal dbConn As SqlClient.SqlConnection, ByVal basHistoryGUID As Guid, ByVal basType As String) As DataTable
            Dim callCountDT As New DataTable
            Dim dbAdapter As New SqlClient.SqlDataAdapter

            Dim sqlStr As String = "SELECT COUNT(*) AS Call_Count, SUM(" & Me.fldDuration & ") AS Tot_Minute"
            sqlStr = sqlStr & " FROM " & Me.schCallRecord.TableName
            sqlStr = sqlStr & " WHERE " & Me.fldRBHGuid & " = '" & basHistoryGUID.ToString & "' and "
            ' The call type is bound through @basType, while the history GUID is concatenated into
            ' the SQL as text.
            sqlStr = sqlStr & Me.fldRCallType & " = @basType"
            Dim dbCommand As New SqlClient.SqlCommand(sqlStr, dbConn)
            dbCommand.Parameters.AddWithValue("@basType", basType)

            Try
               dbCommand.Transaction = m_convertTransaction
               dbAdapter.SelectCommand = dbCommand
               dbAdapter.Fill(callCountDT)
            Catch ex As Exception
               Throw New Exception("Failed to get ""CallRecord CallType count "" from CallRecord Table ", ex)
            End Try

            Return callCountDT
         End Function

#End Region

      End Class

      Partial Public Class ConvertBilledAssignmentCallsByTypeAndExtension
         Inherits BaseConvertData
         ''' <summary>
         ''' Uses the by-extension table only to find billed histories, and writes new rows into the
         ''' by-type-and-extension table built from call records.
         ''' </summary>
         Private schBASCExt As BilledAssignmentCallsByExtension
         Private schBASExtType As BilledAssignmentCallsByTypeAndExtension
         Private schCallRecord As CallRecord

         Private fldGUID As String
         Private fldHistory_GUID As String
         Private fldCallCount As String
         Private fldTotMinute As String
         Private fldBCallExt As String

         Private Const Call_Count As String = "Call_Count"
         Private Const Tot_Minute As String = "Tot_Minute"

         ''' <summary>
         ''' Destination columns of the by-type-and-extension table, filled by the INSERT in
         ''' InsertAssignmentName.
         ''' </summary>
         Private fldTXBHistGUID As String
         Private fldTXCallType As String
         Private fldTXExtension As String
         Private fldTXCost As String
         Private fldTXCallCnt As String
         Private fldTXTotMin As String

         ''' <summary>
         ''' Source columns on the call record table that are grouped and aggregated into the
         ''' destination columns.
         ''' </summary>
         Private fldCRBHGuid As String
         Private fldCRCallType As String
         Private fldCRExtension As String
         Private fldCRCost As String
         Private fldCRDuration As String

         ''' <summary>
         ''' Shared between RunConversion and the query helpers so that all inserts commit or roll
         ''' back together.
         ''' </summary>
         Private m_convertTransaction As SqlClient.SqlTransaction

         ''' <summary>
         ''' Resolves column names for all three tables once. The GUID, call count, total minutes
         ''' and directory number names of the by-extension table are taken here alongside the
         ''' others.
         ''' </summary>
         Public Sub New()
            Me.schBASCExt = New BilledAssignmentCallsByExtension()
            Me.fldGUID = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.GUID)
            Me.fldHistory_GUID = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.BilledHistoryGUID)
            Me.fldCallCount = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.Call_Count)
            Me.fldTotMinute = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.Total_Minutes)
            Me.fldBCallExt = Me.schBASCExt.Fn(BilledAssignmentCallsByExtension.Fields.Directory_Number)

            Me.schBASExtType = New BilledAssignmentCallsByTypeAndExtension()
            Me.fldTXBHistGUID = Me.schBASExtType.Fn(BilledAssignmentCallsByTypeAndExtension.Fields.BilledHistoryGUID)
            Me.fldTXCallType = Me.schBASExtType.Fn(BilledAssignmentCallsByTypeAndExtension.Fields.Call_Type)
            Me.fldTXExtension = Me.schBASExtType.Fn(BilledAssignmentCallsByTypeAndExtension.Fields.Directory_Number)
            Me.fldTXCost = Me.schBASExtType.Fn(BilledAssignmentCallsByTypeAndExtension.Fields.Cost)
            Me.fldTXCallCnt = Me.schBASExtType.Fn(BilledAssignmentCallsByTypeAndExtension.Fields.Call_Count)
            Me.fldTXTotMin = Me.schBASExtType.Fn(BilledAssignmentCallsByTypeAndExtension.Fields.Total_Minutes)

            Me.schCallRecord = New CallRecord()
            Me.fldCRBHGuid = Me.schCallRecord.Fn(CallRecord.Fields.BilledHistoryGUID)
            Me.fldCRCallType = Me.schCallRecord.Fn(CallRecord.Fields.Call_Type)
            Me.fldCRExtension = Me.schCallRecord.Fn(CallRecord.Fields.Extension)
            Me.fldCRCost = Me.schCallRecord.Fn(CallRecord.Fields.Cost)
            Me.fldCRDuration = Me.schCallRecord.Fn(CallRecord.Fields.Duration)
         End Sub

#Region " Concret Object Functions "

         Public Overrides ReadOnly Property RunBeforeSetting() As Unique.CAIRS.Common.Schema.IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "BilledAssignment Calls By Type And Extension"
            End Get
         End Property

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.5.137"
            End Get
         End Property

         ''' <summary>
         ''' For every billed history that appears in the by-extension table but has no rows yet in
         ''' the by-type-and-extension table, inserts aggregated call rows for that history. All
         ''' inserts share one transaction.
         ''' </summary>
         Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            ' Runs before BeginTransaction. With m_convertTransaction still Nothing on a new
            ' instance, the lookup executes directly on the connection.
            Dim basExtDT As DataTable = GetListOfMissingBilledAssignmentCallsByTypeAndExtension(params.DBConnection)
            Dim basHistoryGUID As Guid

            Try
               ' We have a Table full of BilledAssignmentCallType GUIDs that have no 
               ' MonthlyMinutes or Call_Count values.
               m_convertTransaction = params.DBConnection.BeginTransaction

               ' Each list row holds only a billed history GUID, taken from the DISTINCT column
               ' returned by GetListOfMissingBilledAssignmentCallsByTypeAndExtension.
               For Each basRow As DataRow In basExtDT.Rows
                  basHistoryGUID = GuidHelper.ObjectToGuid(basRow(fldHistory_GUID))
                  InsertAssignmentName(params.DBConnection, basHistoryGUID)
               Next
               ' Committing after the loop means a failure on any history discards the inserts
               ' made for earlier histories in this run.
               m_convertTransaction.Commit()

               m_convertTransaction = params.DBConnection.BeginTransaction

            Catch ex As Exception
               m_convertTransaction.Rollback()
               Throw
            Finally
               m_convertTransaction.Dispose()
            End Try
         End Sub

         ''' <summary>
         ''' Inserts one destination row per distinct call type and extension pair among the calls
         ''' of one billed history, all in a single INSERT ... SELECT. For example, calls (Local,
         ''' 2001, cost 1.5, duration 3), (Local, 2001, cost 0.5, duration 2) and (Long, 2001, cost
         ''' 4, duration 10) produce two rows: Local/2001 with cost 2.0, count 2 and minutes 5, and
         ''' Long/2001 with cost 4, count 1 and minutes 10.
         ''' </summary>
         Private Sub InsertAssignmentName(ByVal dbConn As SqlClient.SqlConnection, ByVal billedHistoryGUID As Guid)
            Dim dbComm As New SqlClient.SqlCommand()
            Dim dbAdp As New SqlClient.SqlDataAdapter()
            Dim sqlStr As String

            ' create insert statement
            sqlStr = "INSERT INTO " & Me.schBASExtType.TableName
            ' Build the First Part of the SQL Statement.
            sqlStr = sqlStr & "(" & fldTXBHistGUID & ", " & fldTXCallType & ", " & fldTXExtension & ", " & fldTXCost & ", "
            sqlStr = sqlStr & fldTXCallCnt & ", " & fldTXTotMin & ") "

            ' Build the Second Part
            sqlStr = sqlStr & " SELECT " & fldCRBHGuid & ", " & fldCRCallType & ", " & fldCRExtension & ", "
            ' The SELECT list must stay in the same order as the INSERT column list: history,
            ' type, extension, cost sum, count, duration sum.
            sqlStr = sqlStr & "SUM(" & fldCRCost & "), COUNT(*), SUM(" & fldCRDuration & ") FROM "
            sqlStr = sqlStr & Me.schCallRecord.TableName & " WHERE " & fldCRBHGuid & " = '" & billedHistoryGUID.ToString & "' "
            ' Grouping on history, type and extension yields one output row per combination. A
            ' history with no call records inserts nothing and stays on the missing list for a
            ' later run.
            sqlStr = sqlStr & " GROUP BY " & fldCRBHGuid & ", " & fldCRCallType & ", " & fldCRExtension

            dbComm.Connection = dbConn
            dbComm.CommandText = sqlStr
            dbComm.Transaction = m_convertTransaction
            ' The insert is enlisted in the shared transaction so it belongs to RunConversion's
            ' single commit or rollback.
            dbComm.ExecuteNonQuery()

         End Sub

         ''' <summary>
         ''' Finds billed histories present in the by-extension table but absent from the
         ''' by-type-and-extension table, meaning the histories that still need aggregated rows.
         ''' </summary>
         Private Function GetListOfMissingBilledAssignmentCallsByTypeAndExtension(ByVal dbConn As SqlClient.SqlConnection) As DataTable

            Dim answerDT As New DataTable
            Dim dbAdapter As New SqlClient.SqlDataAdapter

            Dim sqlStr As String = "SELECT DISTINCT " & fldHistory_GUID
            sqlStr = sqlStr & " FROM " & Me.schBASCExt.TableName
            ' Under standard SQL NOT IN semantics, if the subquery returns any NULL history GUID,
            ' the filter matches no rows and the list comes back empty.
            sqlStr = sqlStr & " WHERE " & fldHistory_GUID & " NOT IN ("
            sqlStr = sqlStr & "SELECT " & fldTXBHistGUID & " FROM " & Me.schBASExtType.TableName & ") "

            Dim dbCommand As New SqlClient.SqlCommand(sqlStr, dbConn)

            Try
               ' Enlisted in the same transaction field as the inserts, which is still Nothing
               ' when RunConversion makes this call on a new instance.
               dbCommand.Transaction = m_convertTransaction
               dbAdapter.SelectCommand = dbCommand
               dbAdapter.Fill(answerDT)
            Catch ex As Exception
               Throw New Exception("Failed to get ""Billed History GUIDs from " & Me.schBASExtType.TableName & "Table ", ex)
            End Try

            Return answerDT
         End Function

#End Region

      End Class

      Partial Public Class ConvertBillingCyclePlanFix
         Inherits BaseConvertData
         ''' <summary>
         ''' Schema object used only to resolve billing cycle plan column names through Fn in the
         ''' constructor.
         ''' </summary>
         Private schBCPlan As BillingCyclePlan

         Private m_convertTransaction As SqlClient.SqlTransaction
         Private fldBCPGuid As String
         Private fldSequence As String
         Private fldFrmDate As String
         Private fldToDate As String
         Private fldBillDate As String
         Private fldDueDate As String
         Private fldAcctType As String

         ''' <summary>
         ''' Looks up the key, sequence, from, to, billing and due dates and account type column
         ''' names of the billing cycle plan table once per instance.
         ''' </summary>
         Public Sub New()
            Me.schBCPlan = New BillingCyclePlan()
            Me.fldBCPGuid = Me.schBCPlan.Fn(BillingCyclePlan.Fields.GUID)
            Me.fldSequence = Me.schBCPlan.Fn(BillingCyclePlan.Fields.Sequence)
            Me.fldFrmDate = Me.schBCPlan.Fn(BillingCyclePlan.Fields.From_Date)
            Me.fldToDate = Me.schBCPlan.Fn(BillingCyclePlan.Fields.To_Date)
            Me.fldBillDate = Me.schBCPlan.Fn(BillingCyclePlan.Fields.Billing_Date)
            Me.fldDueDate = Me.schBCPlan.Fn(BillingCyclePlan.Fields.Due_Date)
            Me.fldAcctType = Me.schBCPlan.Fn(BillingCyclePlan.Fields.Account_Type)
         End Sub

#Region " Concret Object Functions "

         Public Overrides ReadOnly Property RunBeforeSetting() As Unique.CAIRS.Common.Schema.IClsConvertData.RunBeforeOption
            Get
               Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
         End Property

         Public Overrides ReadOnly Property ConversionName() As String
            Get
               Return "Billing Cycle Plan Fix"
            End Get
         End Property

         ''' <summary>
         ''' Ties this step to version 4.0.5.900. Together with the timing, name and skip members,
         ''' this is all this class overrides.
         ''' </summary>
         Public Overrides ReadOnly Property NeededVersion() As String
            Get
               Return "4.0.5.900"
            End Get
         End Property

         Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
               Return False
            End Get
         End Property

#End Region

      End Class

   End Class
End Namespace
