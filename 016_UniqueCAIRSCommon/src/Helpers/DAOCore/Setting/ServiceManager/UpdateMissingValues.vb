' Fills in unset service manager settings for one named row. ConfigureBuilder builds UPDATE table
' SET Disabled, Start_Wait_Time_Sec, Cycle_Period_Sec WHERE Service_Action_Name and keeps each
' parameter's index in m_pos. DoUpdate writes the item's own values, or the caller's defaults
' where the item has none, and then executes. Every constructor here, unlike AddRecord's, calls
' InitCommand after the base constructor.
Imports Unique.DTO.Table
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports System.Data

Namespace Helpers.DAOCore.Setting.ServiceManager
    Public Class UpdateMissingValues
        Inherits BaseSchemaCommand(Of Schema.ServiceManagerConfiguration)


        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitCommand()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitCommand()
        End Sub

        Private m_pos As FieldPositions
        Private Class FieldPositions
            Public Property ServiceActionName As Integer
            Public Property Disabled As Integer
            Public Property StartWaitTimeSec As Integer
            Public Property CyclePeriodSec As Integer
        End Class

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            m_pos = New FieldPositions
            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddSetClause()

            ' AddSQLExpression's result is read with .Value to get the parameter index, and the
            ' three SET expressions are joined by explicit commas.
            m_pos.Disabled = sqlBuilder.AddSQLExpression(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Disabled), "=", False, DbType.Boolean).Value
            sqlBuilder.AddCommaToSQLText()
            m_pos.StartWaitTimeSec = sqlBuilder.AddSQLExpression(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Start_Wait_Time_Sec), "=", 0, DbType.Int32).Value
            sqlBuilder.AddCommaToSQLText()
            m_pos.CyclePeriodSec = sqlBuilder.AddSQLExpression(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Cycle_Period_Sec), "=", 0, DbType.Int32).Value

            sqlBuilder.AddWhereClause()
            ' The WHERE parameter matches on Service_Action_Name alone, so every row with that
            ' name receives the same values.
            m_pos.ServiceActionName = sqlBuilder.AddSQLExpression(Sch.Fn(Schema.ServiceManagerConfiguration.Fields.Service_Action_Name), "=", String.Empty, DbType.String).Value
        End Sub

        ''' <summary>
        ''' Known values are written back unchanged and only missing ones are replaced. With
        ''' item.StartWaitTimeSec Nothing and defaultStartWaitTime 30 the column gets 30, while an
        ''' item.StartWaitTimeSec of 5 stays 5. Reassigning the ByVal defaultDisabled has no effect
        ''' on the caller.
        ''' </summary>
        Public Sub DoUpdate(ByVal item As Table.Settings.ServiceManagerConfiguration.FieldValueClass, ByVal defaultDisabled As Boolean, ByVal defaultStartWaitTime As Integer, ByVal defaultCycleTime As Integer)
            defaultDisabled = item.Disabled.GetValueOrDefault(defaultDisabled)

            m_dbCommand.Parameters(m_pos.Disabled).Value = defaultDisabled
            m_dbCommand.Parameters(m_pos.StartWaitTimeSec).Value = item.StartWaitTimeSec.GetValueOrDefault(defaultStartWaitTime)
            m_dbCommand.Parameters(m_pos.CyclePeriodSec).Value = item.CyclePeriodSec.GetValueOrDefault(defaultCycleTime)
            m_dbCommand.Parameters(m_pos.ServiceActionName).Value = item.ServiceActionName

            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Sub

    End Class
End Namespace
