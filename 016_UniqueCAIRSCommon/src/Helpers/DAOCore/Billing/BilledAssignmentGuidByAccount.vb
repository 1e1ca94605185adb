' Returns the distinct billed assignment GUIDs linked to one billing account. ConfigureBuilder
' selects BilledAssignmentGUID from the association table, filters on the account column named by
' FnSearchGuid, and groups so each GUID appears once. LoadBilledAssignmentGuidList runs that query
' through the base ExecuteReader and collects column 0 of each row with
' CurrentBilledAssignmentGuid.
Imports Unique.CAIRS.Common.Display.BillingAccount
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.DTO.APISupportingExceptions
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Helpers.DAOCore.Billing
Public Class BilledAssignmentGuidByAccount
    Inherits DataLoaderByGUID(Of BilledAssignmentAccounts)

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.new(e)
    End Sub
    Public Sub New(ByVal p_daoHelper As IDAOManager)
        MyBase.New(p_daoHelper)
    End Sub
    Public Sub New(ByVal p_cnx As IConnectionManager)
        MyBase.New(p_cnx)
    End Sub

#End Region

#Region " SQL FIELD LISTS and Clauses"

#Region " SQL FIELD LISTS "

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
        Dim lstFields As New List(Of ISelectField)()
        lstFields.Add(SelectField.CreateMatching(Sch.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID)))

        ' The same one-field list feeds both SELECT and GROUP BY, which makes the rows distinct:
        ' an account tied to assignment A twice and B once yields two rows, A and B.
        sqlBuilder.AddSelectClauseWithFieldList(lstFields, False)
        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(Sch.TableName)
        sqlBuilder.AddWhereClause()
        ' Guid.Empty is only the initial parameter value; the account GUID passed to ExecuteReader
        ' is what the query filters on.
        sqlBuilder.AddSQLExpression(FnSearchGuid, "=", Guid.Empty, DbType.Guid)
        sqlBuilder.AddGroupByClauseWithFieldList(lstFields)
    End Sub

    Protected Overrides ReadOnly Property FnSearchGuid As String
        Get
            Return Sch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID)
        End Get
    End Property

#End Region

#End Region

#Region " PUBLIC functions to load data "

    Public Function CurrentBilledAssignmentGuid(ByVal readBilledAssn As Data.Common.DbDataReader) As Guid
        Try
            Return readBilledAssn.GetGuid(0)
        Catch ex As SqlClient.SqlException
            ' A transport-level failure is rewrapped as a DataException that keeps the original as
            ' its inner exception; any other SqlException is rethrown.
            If ex.Message.Contains("A transport-level error has occurred when receiving results from the server.") Then
                Throw New DataException("The database server closed the connection being used by cairs.net.  This error is caused by connection pooling.", ex)
            Else
                Throw ex
            End If
        End Try
    End Function

    Public Function LoadBilledAssignmentGuidList(ByVal billingAccountGuid As Guid) As List(Of Guid)
        Dim lstGuid As New List(Of Guid)
        ' The reader is disposed whether the loop ends or throws; an account with no links returns
        ' an empty list, not Nothing.
        Using rdr = ExecuteReader(billingAccountGuid)
            While rdr.Read
                lstGuid.Add(CurrentBilledAssignmentGuid(rdr))
            End While
        End Using
        Return lstGuid
    End Function

#End Region

End Class
End Namespace
