' Provides the shared frame for repairs that remove duplicate billed assignment records. A derived
' class supplies the repair itself through the parameterless RunRepair function. This base holds
' the DAO manager, the billed assignment schema and the progress sink, and offers a helper that
' runs one command and appends a count message to a running summary. The progress overloads store
' the sink first, then call the derived repair, then report the string it returns.
Imports System.Data.Common

Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.BilledAssignment

    Partial Public MustInherit Class DeleteDuplicateBilledAssignmentRecordsBase
        Implements IDatabaseRepair


        Public Sub New(p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
            m_schBilledAssignment = New Schema.BilledAssignment()
            ' Runs last so that an override of New_Initialize can already use the DAO manager and
            ' schema set above.
            New_Initialize()
        End Sub

        Public Sub New()
            Me.New(DAOFactory.CreateGeneralDAOManager(Nothing))
        End Sub

        Protected Overridable Sub New_Initialize()
        End Sub

        Protected Sub UpdateProgress(p_progressMessage As String)
            ' A null progress sink is allowed, and messages are then dropped.
            If m_progress IsNot Nothing Then m_progress.UpdateProgressMessage(p_progressMessage)
        End Sub

        Public Sub RunRepair(p_modelState As ModelState, p_progress As IProgressMessage) _
          Implements IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

        Public Sub RunRepair(p_progress As IProgressMessage)
            ' Stored before the derived RunRepair is called, so UpdateProgress calls made inside
            ' it reach this sink.
            m_progress = p_progress
            UpdateProgress("Executing invalid Directory Line and Telephone Billed Assignment records repair")
            Dim strResults As String = RunRepair()
            UpdateProgress("Repair complete - Results:  " & strResults)
        End Sub

        Public MustOverride Function RunRepair() As String

        Protected Sub ExecuteQueryAndUpdateResult(sqlBuilder As ICommandBuilder,
                                                  moreThanZeroRecordsAffectedMessage As String,
                                                  Optional noRecordsAffectedMessage As String = Nothing)

            Using dbCommand As DbCommand = sqlBuilder.BuildDbCommand(True)
                Dim intCount As Integer = DAOManager.ExecutionManager.ExecuteNonQuery(dbCommand)
                If intCount > 0 Then
                    ' The message is a format string that takes the count as {0}. For example,
                    ' "Deleted {0} rows" with 3 affected rows appends "Deleted 3 rows" and a line
                    ' break. In VB, appending to a summary that is still Nothing starts from an
                    ' empty string.
                    m_resultSummary &= String.Format(moreThanZeroRecordsAffectedMessage, intCount) & vbCrLf
                ElseIf noRecordsAffectedMessage IsNot Nothing Then
                    m_resultSummary &= noRecordsAffectedMessage & vbCrLf
                End If
            End Using

        End Sub

        Protected ReadOnly Property DAOManager As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property

        Private m_daoManager As IDAOManager
        Protected m_schBilledAssignment As Schema.BilledAssignment
        Protected m_progress As IProgressMessage
        Protected m_resultSummary As String

    End Class
End Namespace
