''' <summary>
''' Loads a DataTable, stored under the "DataTable" key of the model state, into the raw-data-row
''' table in a single SQL Server bulk copy. DoInsert keeps the model state in an instance field.
''' Do_InsertAsync runs Do_Insert through a parameterless delegate and waits for it to finish.
''' Do_Insert opens and closes the connection, and CopyData writes every row of the table. No column
''' mappings are set, so the DataTable's columns must line up by position with the destination table
''' named by the schema.
''' </summary>
Public Class VendorMediaImportProjectFileRawDataRow
   Inherits DAOBase

   Delegate Sub DoAsyncImport()
   Private m_ModelState As Utilities.ModelState

   Private Shared m_actionClass As Common.Actions.VendorMediaImportProjectFileRawDataRow

   Public Sub New()
      MyBase.New(Settings())
   End Sub

   Private Shared Function Settings() As DAOBase.DAOBaseHelper

      ' Runs on every construction, so the shared field always holds the action object of the most
      ' recently created instance.
      m_actionClass = New Common.Actions.VendorMediaImportProjectFileRawDataRow
      Settings = New DAOBase.DAOBaseHelper(m_actionClass, "UserDescription")
      Settings.ParentGuidFieldName = Common.Schema.VendorMediaImportProjectFileRawDataRow.Fields.Import_Group_GUID.ToString
      Settings.SourceSchema = New Common.Schema.VendorMediaImportProjectFileRawDataRow
      Settings.Displays.InsertUpdate = "VendorMediaImportProjectFileRawDataRow.InsertUpdate"
      Settings.Displays.ListClass = m_actionClass.DisplayList

   End Function

   ''' <summary>
   ''' Returns when the load has finished. The copy runs on a thread-pool thread through
   ''' the delegate's BeginInvoke, and any error from it reaches the caller.
   ''' </summary>
   Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
      ' The delegate takes no arguments, so Do_Insert reads its input from this field; it must be
      ' set before the call.
      m_ModelState = p_modelState
      Do_InsertAsync()
   End Sub

   Private Sub Do_InsertAsync()

      Dim delImport = New DoAsyncImport(AddressOf Do_Insert)
      Dim callback As System.AsyncCallback = New System.AsyncCallback(AddressOf doWhenItsDone)
      Dim result As System.IAsyncResult = delImport.BeginInvoke(callback, Nothing)
      delImport.EndInvoke(result)
   End Sub

   Private Sub Do_Insert()

      Dim fDataTable As DataTable = CType(m_ModelState.HashTable.Item("DataTable"), DataTable)
      Dim dataHelper As New DAOHelper(Nothing, Nothing, Nothing)
      Dim dbConnect As Data.Common.DbConnection = dataHelper.DB.CreateConnection
      dbConnect.Open()
      Try
         ' SqlBulkCopy needs a SqlConnection, so this cast fails unless the configured factory
         ' produces one; the Finally closes the connection even when the copy throws.
         CopyData(fDataTable, CType(dbConnect, Data.SqlClient.SqlConnection))
      Finally
         dbConnect.Close()
      End Try
   End Sub

   Private Sub CopyData(sourceTbl As DataTable, dstConn As Data.SqlClient.SqlConnection)

      Dim fSchema As New Common.Schema.VendorMediaImportProjectFileRawDataRow

      ' create new instance of SqlBulkCopy
      Dim bulkCopy As New Data.SqlClient.SqlBulkCopy(dstConn)

      ' set destination table name
      bulkCopy.DestinationTableName = fSchema.TableName
      ' set a reasonable time to timeout the import
      bulkCopy.BulkCopyTimeout = DisplayBuilder.CommandTimeoutExtended

      Try

         bulkCopy.NotifyAfter = 1000

         bulkCopy.WriteToServer(sourceTbl)

      Catch ex As Exception
         ' handle exception
         Throw ex

      Finally
         bulkCopy.Close()
      End Try

   End Sub

   Private Sub doWhenItsDone(ByVal ar As System.IAsyncResult)

   End Sub

End Class
