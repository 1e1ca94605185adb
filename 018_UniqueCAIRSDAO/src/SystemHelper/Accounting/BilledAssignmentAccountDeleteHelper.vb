' Clears the billed-assignment-account link on recurring equipment-service billing rows that point
' at a given account. The UPDATE command is built once in the constructor and reused: each call
' only replaces its GUID parameter and executes it. Disposing releases the command and the DAO
' helper.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace SystemHelper.Accounting
Public Class BilledAssignmentAccountDeleteHelper
    Inherits Unique.Utilities.BaseClass.DisposableBase

#Region "Declarations"


    Private m_base As DAOBase

    Private m_dbCmdDelete As DbCommand
    Private m_daoHelper As DAOHelper

#End Region


#Region "Init"


    Public Sub New(ByVal p_base As DAOBase)
        m_base = p_base
        m_daoHelper = New DAOHelper
        ' Built up front so that repeated removals reuse one prepared command.
        m_dbCmdDelete = CreateCommandDeleteAssoc()
    End Sub

    Private Function CreateCommandDeleteAssoc() As DbCommand
        With New DAOHelper.DAOCommandBuilder(m_daoHelper)
            Dim schEquipmentServiceBilledRecurring As New EquipmentServiceBilledRecurring

            .AddRawSQLText("UPDATE ")
            .AddRawSQLText(schEquipmentServiceBilledRecurring.TableName)
            .AddRawSQLText(" SET ")
            .AddSQLNullExpression(schEquipmentServiceBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.BilledAssignmentAccountGUID), "=")
            .AddRawSQLText(" WHERE ")
            .AddSQLExpression(schEquipmentServiceBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.BilledAssignmentAccountGUID), "=", Guid.Empty, System.Data.DbType.Guid)

            Return .BuildDbCommand(True)
        End With
    End Function

#End Region 'Init

#Region "RemoveAssignedAccountAssociation"


    Public Sub RemoveAssignedAccountAssociation(ByVal assnAccountGuid As Guid)
        ' The call relies on the WHERE-clause GUID being the command's first parameter.
        m_dbCmdDelete.Parameters(0).Value = assnAccountGuid
        m_daoHelper.DB.ExecuteNonQuery(m_dbCmdDelete)
    End Sub


#End Region 'RemoveAssignedAccountAssociation

#Region "Destructor"


    ''' <summary>
    ''' Also drops the DAO reference, so the helper holds nothing after disposal.
    ''' </summary>
    Protected Overrides Sub DoDispose()
        ObjectHelper.DisposeExistingObject(m_dbCmdDelete)
        ObjectHelper.DisposeExistingObject(m_daoHelper)
        m_base = Nothing
    End Sub


#End Region 'Destructor

End Class
End Namespace
