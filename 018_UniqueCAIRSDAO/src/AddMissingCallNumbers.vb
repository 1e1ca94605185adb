Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore

''' <summary>
''' Billing repair (BillExecution's "add missing billed history records"): every directory number
''' of the number plan that has no call-number billed assignment (Item_Type CallNumber, named by
''' the number) gets one, installed on the date the repair was given. RunRepair returns how many
''' assignments it added.
''' </summary>
Friend Class AddMissingCallNumbers
    Implements IDisposable

    Private ReadOnly m_installDate As Date
    ''' <summary>The connection the look-up and the inserts share; closed by Dispose.</summary>
    Private ReadOnly m_cnx As IConnectionManager

    Public Sub New(ByVal installDate As Date)
        m_installDate = installDate
        m_cnx = DAOFactory.CreateGeneralDAOManager(Nothing).CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
    End Sub

    ''' <summary>
    ''' The inserts run in one transaction: either every missing number gets its assignment or none.
    ''' </summary>
    Public Function RunRepair() As Integer
        Dim numbers As List(Of String) = LoadNumbersWithoutAssignment()
        If numbers.Count = 0 Then Return 0

        m_cnx.BeginTransaction()
        Try
            Using cmdCreate As New Common.Helpers.DAOCore.Billing.CreateBilledAssignment(m_cnx)
                For Each number As String In numbers
                    cmdCreate.AddRecord(number, DTO.Table.BilledAssignment.ItemType.CallNumber, m_installDate, Guid.Empty, Guid.Empty)
                Next
            End Using
            m_cnx.CommitTransaction()
        Catch
            m_cnx.RollbackTransaction()
            Throw
        End Try
        Return numbers.Count
    End Function

    ''' <summary>
    ''' Distinct, non-blank directory numbers of NumberPlanListing that no call-number billed
    ''' assignment carries as its name.
    ''' </summary>
    Private Function LoadNumbersWithoutAssignment() As List(Of String)
        Dim schListing As New Common.Schema.NumberPlanListing
        Dim schAssignment As New Common.Schema.BilledAssignment
        Dim numberColumn As String = schListing.Fn(Common.Schema.NumberPlanListing.Fields.Directory_Number, True)
        Dim cb As ICommandBuilder = m_cnx.CreateCommandBuilder
        cb.AddRawSQLText("SELECT DISTINCT " & numberColumn & " FROM " & schListing.TableName & " WHERE ")
        cb.AddRawSQLText(numberColumn & " IS NOT NULL AND LTRIM(RTRIM(" & numberColumn & ")) <> '' AND " & numberColumn & " NOT IN (SELECT ")
        cb.AddRawSQLText(schAssignment.Fn(Common.Schema.BilledAssignment.Fields.Item_Number_or_Name, True) & " FROM " & schAssignment.TableName & " WHERE ")
        cb.AddSQLExpression(schAssignment.Fn(Common.Schema.BilledAssignment.Fields.Item_Type, True), "=", CByte(DTO.Table.BilledAssignment.ItemType.CallNumber), DbType.Byte)
        cb.AddRawSQLText(" AND " & schAssignment.Fn(Common.Schema.BilledAssignment.Fields.Item_Number_or_Name, True) & " IS NOT NULL)")

        Dim numbers As New List(Of String)
        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Using dr As DbDataReader = m_cnx.ExecutionManager.ExecuteReader(cmd)
                While dr.Read()
                    numbers.Add(dr.GetString(0))
                End While
            End Using
        End Using
        Return numbers
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_cnx.Dispose()
    End Sub
End Class
