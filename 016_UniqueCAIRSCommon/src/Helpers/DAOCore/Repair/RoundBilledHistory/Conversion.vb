Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.RoundBilledHistory

    ''' <summary>
    ''' Rounds the amounts stored on the bills (BilledHistory) to cents: every stored Decimal
    ''' column; the computed totals follow from them.
    ''' </summary>
    Public Class Conversion
        Implements Base.IDatabaseRepair

        ''' <summary>The decimals the amounts are rounded to.</summary>
        Public Const AmountDecimals As Integer = 2

        Public Sub New(p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub

        Public Sub New()
            Me.New(DAOFactory.CreateGeneralDAOManager(Nothing))
        End Sub

        Private ReadOnly m_daoManager As IDAOManager

        Public Sub RunRepair(p_modelState As Utilities.ModelState, p_progress As IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

        ''' <summary>
        ''' One UPDATE over the bills that hold an amount with more decimals; the count is reported
        ''' through p_progress.
        ''' </summary>
        Public Sub RunRepair(p_progress As IProgressMessage)
            Dim schHistory As New BilledHistory
            Dim setList As New List(Of String)
            Dim whereList As New List(Of String)

            For Each fld As Utilities.DBField In schHistory.DBFields
                If fld.DataType IsNot GetType(Decimal) OrElse Not String.IsNullOrEmpty(fld.Formula) Then Continue For
                setList.Add(String.Format("{0} = ROUND({0}, {1})", fld.PermName, AmountDecimals))
                whereList.Add(String.Format("{0} <> ROUND({0}, {1})", fld.PermName, AmountDecimals))
            Next
            If setList.Count = 0 Then Return

            Dim intRows As Integer
            Dim cmdBuilder As ICommandBuilder = m_daoManager.CreateCommandBuilder()
            cmdBuilder.AddRawSQLText("UPDATE " & schHistory.TableName & " SET " & String.Join(", ", setList) & " WHERE " & String.Join(" OR ", whereList))
            Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
                intRows = m_daoManager.ExecutionManager.ExecuteNonQuery(cmd)
            End Using

            If p_progress IsNot Nothing Then
                p_progress.UpdateStandardMessage(String.Format("{0} billed history records rounded.", intRows))
            End If
        End Sub

    End Class

End Namespace
