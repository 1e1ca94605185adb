' Inserts one service manager configuration row. ConfigureBuilder declares seven fields with
' placeholder values and keeps, in m_pos, the parameter index that AddField returns for each one.
' AddSetting then writes its arguments through those indices and executes the insert. AddSetting
' therefore needs ConfigureBuilder to have run first, or m_pos is Nothing.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table
Imports System.Data

Namespace Helpers.DAOCore.Setting.ServiceManager
    Public Class AddRecord
        Inherits BaseInsertCommand(Of Schema.ServiceManagerConfiguration)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
        End Sub

        Private m_pos As FieldPositions
        ''' <summary>
        ''' Holds the parameter indices returned by AddField, so AddSetting does not depend on the
        ''' order in which fields are added.
        ''' </summary>
        Private Class FieldPositions
            Public Property Guid As Integer
            Public Property ServiceActionName As Integer
            Public Property Disabled As Integer
            Public Property StartWaitTimeSec As Integer
            Public Property CyclePeriodSec As Integer
            Public Property StartupType As Integer
            Public Property NotificationLevel As Integer
        End Class

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)
            ' A new FieldPositions on each configuration replaces any indices left from an earlier
            ' build.
            m_pos = New FieldPositions
            m_pos.Guid = sqlBuilder.AddField(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.GUID), Guid.Empty, DbType.Guid)
            m_pos.ServiceActionName = sqlBuilder.AddField(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Service_Action_Name), String.Empty, DbType.String)
            m_pos.Disabled = sqlBuilder.AddField(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Disabled), False, DbType.Boolean)
            m_pos.StartWaitTimeSec = sqlBuilder.AddField(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Start_Wait_Time_Sec), 0, DbType.Int32)
            m_pos.CyclePeriodSec = sqlBuilder.AddField(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Cycle_Period_Sec), 0, DbType.Int32)
            m_pos.StartupType = sqlBuilder.AddField(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Startup_Type), 0, DbType.Byte)
            ' AddSetting never assigns NotificationLevel, so its parameter keeps whatever this
            ' call gave it.
            m_pos.NotificationLevel = sqlBuilder.AddField(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Notification_Level), CByte(1), DbType.Byte)
        End Sub

        ''' <summary>
        ''' Each call uses a new GUID, and processName goes to the Service_Action_Name column.
        ''' StartupType is sent as a byte, and CByte raises an OverflowException for an enum value
        ''' outside 0 to 255. If left out, disabled is False and startupType is Starts_At_Login.
        ''' </summary>
        Public Sub AddSetting(ByVal processName As String, ByVal startWaitTimeSec As Integer, ByVal cyclePeriodSec As Integer, Optional ByVal disabled As Boolean = False, Optional ByVal startupType As ServiceManagerLogging.StartupType = ServiceManagerLogging.StartupType.Starts_At_Login)
            m_dbCommand.Parameters(m_pos.Guid).Value = Guid.NewGuid
            m_dbCommand.Parameters(m_pos.ServiceActionName).Value = processName
            m_dbCommand.Parameters(m_pos.Disabled).Value = disabled
            m_dbCommand.Parameters(m_pos.StartWaitTimeSec).Value = startWaitTimeSec
            m_dbCommand.Parameters(m_pos.CyclePeriodSec).Value = cyclePeriodSec
            m_dbCommand.Parameters(m_pos.StartupType).Value = CByte(startupType)

            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Sub

    End Class
End Namespace
