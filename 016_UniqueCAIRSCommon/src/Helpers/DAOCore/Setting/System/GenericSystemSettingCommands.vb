' Three single-statement commands on the system settings table. DeleteRecord removes rows by
' setting name, UpdateRecord changes a setting's description, and UpdateCategory changes a
' setting's category only when it differs. Each builds its SQL in ConfigureBuilder, and its public
' method sets parameters by fixed index before calling ExecuteNonQuery. Those indices follow the
' order in which the AddSQLExpression calls create the parameters.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.Setting.System

    Public Class DeleteRecord
        Inherits BaseSchemaCommand(Of Schema.SystemSettings)


        ''' <summary>
        ''' There is no explicit MyBase.New here, but Visual Basic calls the parameterless base
        ''' constructor implicitly, so this matches the other default constructors.
        ''' </summary>
        Public Sub New()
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

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            ' Builds DELETE FROM table WHERE Setting_Name = one parameter, at index 0.
            sqlBuilder.AddRawSQLText("DELETE FROM ")
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.SystemSettings.Fields.Setting_Name), "=", String.Empty, DbType.String)
        End Sub

        ''' <summary>
        ''' Every row whose Setting_Name equals settingName is removed. The result of
        ''' ExecuteNonQuery is discarded, so callers cannot tell whether anything matched.
        ''' </summary>
        Public Sub DeleteSetting(ByVal settingName As String)
            m_dbCommand.Parameters(0).Value = settingName
            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Sub

    End Class

    Public Class UpdateRecord
        Inherits BaseSchemaCommand(Of Schema.SystemSettings)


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

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddSetClause()

            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.SystemSettings.Fields.System_Setting_Description), " = ", String.Empty, DbType.String)

            sqlBuilder.AddWhereClause()

            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.SystemSettings.Fields.Setting_Name), " = ", String.Empty, DbType.String)
        End Sub

        ''' <summary>
        ''' Index 0 is the SET description and index 1 the WHERE name, matching the build order. The
        ''' value of ExecuteNonQuery is returned to the caller.
        ''' </summary>
        Public Function UpdateSettingDescription(ByVal description As String, ByVal settingName As String) As Integer
            m_dbCommand.Parameters(0).Value = description
            m_dbCommand.Parameters(1).Value = settingName
            Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Function

    End Class

    Public Class UpdateCategory
        Inherits BaseSchemaCommand(Of Schema.SystemSettings)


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

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddSetClause()

            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.SystemSettings.Fields.Category), " = ", String.Empty, DbType.String)

            sqlBuilder.AddWhereClause()

            ' The guard Category <> new value leaves rows already in that category untouched.
            ' Under standard SQL comparison, a row whose Category is NULL does not satisfy <>
            ' either, so it is not updated.
            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.SystemSettings.Fields.Category), " <> ", String.Empty, DbType.String)
            sqlBuilder.AddRawSQLText(" AND ")
            sqlBuilder.AddSQLExpression(Sch.Fn(Schema.SystemSettings.Fields.Setting_Name), " = ", String.Empty, DbType.String)
        End Sub

        ''' <summary>
        ''' The argument order is name first, the reverse of UpdateSettingDescription. categoryType
        ''' fills both the SET value and the &lt;&gt; guard. For a setting in category A, passing A
        ''' updates no row, while passing B updates it.
        ''' </summary>
        Public Function UpdateCategoryType(ByVal settingName As String, ByVal categoryType As String) As Integer
            m_dbCommand.Parameters(0).Value = categoryType
            m_dbCommand.Parameters(1).Value = categoryType
            m_dbCommand.Parameters(2).Value = settingName
            Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Function

    End Class

End Namespace
