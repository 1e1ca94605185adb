Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.CallRecord

    ''' <summary>
    ''' Sets the is priced flag to true on call records that have no flag yet but are already
    ''' billed or carry a cost (see CoreCmdUpdateSetIsPricedTrue).
    ''' </summary>
    Public Class UpdateIsPricedFlag
        Implements IDatabaseRepair

        Private m_daoManager As IDAOManager
        Private ReadOnly Property DAOManager() As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property

        Public Sub New(ByVal p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub

        Public Sub RunRepair(p_modelState As Utilities.ModelState, p_progress As IProgressMessage) Implements IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

        ''' <summary>
        ''' Runs the update once; records already flagged keep their value, so a repeat run
        ''' changes nothing more.
        ''' </summary>
        Public Sub RunRepair(ByVal p_progress As IProgressMessage)
            p_progress.UpdateProgressMessage("Updating the priced flag of call records.")
            Using cnx As IConnectionManager = DAOManager.CreateConnectionManager()
                cnx.OpenConnection()
                Using cmdSetPriced As New CoreCmdUpdateSetIsPricedTrue(cnx)
                    Dim recordCount As Integer = cmdSetPriced.ExecuteNonQuery()
                    p_progress.UpdateProgressMessage("Set the priced flag on " & recordCount.ToString & " call records.")
                End Using
            End Using
        End Sub

    End Class

End Namespace
