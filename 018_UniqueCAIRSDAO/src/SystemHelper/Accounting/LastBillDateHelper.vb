' Looks up the most recent Billed_Date in billed history for a billing account and caches the
' answer per account GUID. The SELECT MAX command is prepared once in the constructor;
' QueryLastBillDate only replaces its GUID parameter and runs it as a scalar query.
' GetLastBillDate checks the dictionary first, so each account reaches the database at most once
' in the helper's lifetime.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.Utilities

Namespace SystemHelper.Accounting
Public Class LastBillDateHelper

#Region "Declarations"


    Private m_base As DAOBase

    ''' <summary>
    ''' Also holds Nothing entries for accounts whose query gave no date, so those accounts are not
    ''' queried again.
    ''' </summary>
    Private m_dictLastBillDate As Dictionary(Of Guid, Date?)
    Private m_dbCmdLastBillDate As DbCommand
    Private m_daoHelper As DAOHelper

#End Region


#Region "Init"


    Public Sub New(ByVal p_base As DAOBase)
        m_base = p_base
        m_daoHelper = New DAOHelper
        m_dbCmdLastBillDate = CreateCommandGetLastBillDate()

        m_dictLastBillDate = New Dictionary(Of Guid, Date?)
    End Sub

    Private Function CreateCommandGetLastBillDate() As DbCommand
        With New DAOHelper.DAOCommandBuilder(m_daoHelper)
            Dim schBilledHistory As New Schema.BilledHistory

            .AddRawSQLText("SELECT ")
            .AddRawSQLText("MAX(")
            .AddRawSQLText(schBilledHistory.Fn(Schema.BilledHistory.Fields.Billed_Date))
            .AddRawSQLText(")")
            .AddRawSQLText(" FROM ")
            .AddRawSQLText(schBilledHistory.TableName)
            .AddRawSQLText(" WHERE ")
            .AddSQLExpression(schBilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID), "=", Guid.Empty, System.Data.DbType.Guid)

            Return .BuildDbCommand(True)
        End With
    End Function

#End Region 'Init

#Region "LastBilledRunDate"


    ''' <summary>
    ''' Example: two calls for the same account run one query; the second returns the cached value,
    ''' even if billed history has changed since then.
    ''' </summary>
    Public Function GetLastBillDate(ByVal accountGuid As Guid) As Date?
        Dim lastBillDate As Date? = Nothing
        If m_dictLastBillDate.TryGetValue(accountGuid, lastBillDate) = False Then
            lastBillDate = QueryLastBillDate(accountGuid)
            m_dictLastBillDate.Add(accountGuid, lastBillDate)
        End If
        Return lastBillDate
    End Function

    Private Function QueryLastBillDate(ByVal accountGuid As Guid) As Date?
        m_dbCmdLastBillDate.Parameters(0).Value = accountGuid
        ' MAX over no matching rows yields NULL; TryDate turns the scalar into the Date? that is
        ' cached.
        Return ConvHelper.TryDate(m_daoHelper.DB.ExecuteScalar(m_dbCmdLastBillDate))
    End Function


#End Region 'LastBilledRunDate
End Class
End Namespace
