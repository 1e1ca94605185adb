Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.DTO.Reflection
Imports RawRowStatus = Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.ProcessStatus
Imports RawRowFields = Unique.CAIRS.Common.Schema.VendorInvoiceImportFileRawDataRow.Fields

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice

    ''' <summary>
    ''' One raw line of an uploaded invoice file as the import reads it: the row's GUID, so its
    ''' status can be recorded, and the line's text.
    ''' </summary>
    <TableOrView("VendorInvoiceImportFileRawDataRow")>
    Public Class DTORawImportRowForLoad
        Implements IDTOBase

        <Column("GUID")>
        Public Property GUID As Guid

        <Column("Row_Data")>
        Public Property RowData As String

    End Class

    ''' <summary>
    ''' Loads the next page of raw rows of one file that are still Ready, in file order. Rows the
    ''' import has marked Imported, Failed or Skipped are never read again.
    ''' </summary>
    Public Class DAOLoadTopRawDataRows
        Inherits BaseManagedQuery(Of DTORawImportRowForLoad)

        ''' <summary>
        ''' The most rows one page holds.
        ''' </summary>
        Public Const PageSize As Integer = 1000

        Private m_posFileGuid As Integer

        Public Sub New()
            MyBase.New(New ArgsBaseQueryInfo())
        End Sub

        Protected Overrides Sub InitProperties()
            MyBase.InitProperties()
            Me.InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddTopClause(PageSize)
            sqlBuilder.AddFieldsForSelectClause(Me.QueryInfo.SelectClauseDefaultList)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Me.TableOrViewName)
            sqlBuilder.AddWhereClause()
            m_posFileGuid = sqlBuilder.AddSQLExpression(RawRowFields.VendorInvoiceImportFileGUID.ToString, "=", Guid.Empty, DbType.Guid).Value
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(RawRowFields.Process_Status.ToString, "=", CByte(RawRowStatus.Ready), DbType.Byte)
            sqlBuilder.AddOrderByClause()
            sqlBuilder.AddRawSQLText(RawRowFields.Row_Number.ToString)
        End Sub

        ''' <summary>
        ''' The page is read completely before it is returned, so the rows' statuses can be updated
        ''' while the caller walks through it.
        ''' </summary>
        Public Function LoadAll(ByVal fileGuid As Guid) As IEnumerable(Of DTORawImportRowForLoad)
            m_dbCommand.Parameters(m_posFileGuid).Value = fileGuid
            Return Me.BaseLoadAll()
        End Function

    End Class

    ''' <summary>
    ''' Records what the import did with one raw row: Imported, Failed with its message, or
    ''' Skipped (a header line).
    ''' </summary>
    Public Class DAOUpdateRowStatus
        Inherits BaseSchemaCommand(Of Schema.VendorInvoiceImportFileRawDataRow)

        Private m_posStatus As Integer
        Private m_posMessage As Integer
        Private m_posGuid As Integer

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddSetClause()
            m_posStatus = sqlBuilder.AddSQLSetExpression(RawRowFields.Process_Status.ToString, "=", CByte(RawRowStatus.Ready), DbType.Byte).Value
            sqlBuilder.AddCommaToSQLText()
            m_posMessage = sqlBuilder.AddSQLSetExpression(RawRowFields.Failure_Information_Message.ToString, "=", DBNull.Value, DbType.String).Value
            sqlBuilder.AddWhereClause()
            m_posGuid = sqlBuilder.AddSQLExpression(RawRowFields.GUID.ToString, "=", Guid.Empty, DbType.Guid).Value
        End Sub

        Public Sub SetStatusAsImported(ByVal rowGuid As Guid)
            SetStatus(rowGuid, RawRowStatus.Imported, Nothing)
        End Sub

        Public Sub SetStatusAsFailed(ByVal rowGuid As Guid, ByVal message As String)
            SetStatus(rowGuid, RawRowStatus.Failed, message)
        End Sub

        Public Sub SetStatusAsSkipped(ByVal rowGuid As Guid)
            SetStatus(rowGuid, RawRowStatus.Skipped, Nothing)
        End Sub

        ''' <summary>
        ''' A status other than Failed clears any earlier failure message.
        ''' </summary>
        Private Sub SetStatus(ByVal rowGuid As Guid, ByVal status As RawRowStatus, ByVal message As String)
            m_dbCommand.Parameters(m_posStatus).Value = CByte(status)
            m_dbCommand.Parameters(m_posMessage).Value = If(message Is Nothing, CObj(DBNull.Value), message)
            m_dbCommand.Parameters(m_posGuid).Value = rowGuid
            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Sub

    End Class

    ''' <summary>
    ''' Deletes the raw rows that have been imported. Failed rows stay for review, and a skipped
    ''' header stays so that a restarted import does not skip a data row in its place.
    ''' </summary>
    Public Class DAODeleteImportedRows
        Inherits BaseSchemaCommand(Of Schema.VendorInvoiceImportFileRawDataRow)

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddRawSQLText("DELETE FROM ")
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(RawRowFields.Process_Status.ToString, "=", CByte(RawRowStatus.Imported), DbType.Byte)
        End Sub

        Public Function DoDelete() As Integer
            Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Function

    End Class

    ''' <summary>
    ''' Tells whether a file's header line has already been marked Skipped, as it is when an
    ''' import is restarted.
    ''' </summary>
    Public Class DAOFindSkippedHeaderRow
        Inherits BaseSchemaCommand(Of Schema.VendorInvoiceImportFileRawDataRow)

        Private m_posFileGuid As Integer

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddTopClause(1)
            sqlBuilder.AddRawSQLText(RawRowFields.GUID.ToString)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            m_posFileGuid = sqlBuilder.AddSQLExpression(RawRowFields.VendorInvoiceImportFileGUID.ToString, "=", Guid.Empty, DbType.Guid).Value
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(RawRowFields.Process_Status.ToString, "=", CByte(RawRowStatus.Skipped), DbType.Byte)
        End Sub

        Public Function HasSkippedHeader(ByVal fileGuid As Guid) As Boolean
            m_dbCommand.Parameters(m_posFileGuid).Value = fileGuid
            Dim found As Object = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)
            Return found IsNot Nothing AndAlso found IsNot DBNull.Value
        End Function

    End Class

End Namespace
