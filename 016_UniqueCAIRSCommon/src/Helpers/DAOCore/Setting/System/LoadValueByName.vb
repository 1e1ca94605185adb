' Reads, lists and inserts system settings. LoadValueByName runs SELECT Setting_Value WHERE
' Setting_Name = parameter and offers typed wrappers that parse the string through ConvHelper,
' either with a caller default or as a nullable. LoadAllSettings wraps the whole table in
' AllSystemSettings. AddRecord inserts one setting row whose seven parameters are bound by
' position.
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table.Settings

Namespace Helpers.DAOCore.Setting.System

    ''' <summary>
    ''' All four constructors call InitCommand, so the command is built whichever connection source
    ''' the caller supplies.
    ''' </summary>
    Public Class LoadValueByName
        Inherits DAODataCommand.BaseSchemaCommand(Of SystemSettings)

        Public Sub New()
            MyBase.New()
            InitCommand()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        Public Sub New(p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitCommand()
        End Sub

        Public Sub New(p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(Sch.Fn(SystemSettings.Fields.Setting_Value))
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            ' String.Empty is only the placeholder value; GetValue overwrites parameter 0 with the
            ' requested name.
            sqlBuilder.AddSQLExpression(Sch.Fn(SystemSettings.Fields.Setting_Name), "=", String.Empty, DbType.String)
        End Sub

        ''' <summary>
        ''' ExecuteScalar returns the first matching row's value, and StringManip.ObjectToCStr
        ''' converts it to a String for the typed overloads.
        ''' </summary>
        Public Function GetValue(settingName As String) As String
            Me.m_dbCommand.Parameters(0).Value = settingName
            Return StringManip.ObjectToCStr(Me.DAOManager.ExecutionManager.ExecuteScalar(Me.m_dbCommand))
        End Function

        ''' <summary>
        ''' Overloads taking a default return that default when ConvHelper cannot parse the text;
        ''' the matching overloads without one return a Nullable instead.
        ''' </summary>
        Public Function GetValueAsBoolean(settingName As String, defaultValue As Boolean) As Boolean
            Return ConvHelper.TryStringToBoolean(GetValue(settingName), defaultValue)
        End Function

        Public Function GetValueAsBoolean(settingName As String) As Nullable(Of Boolean)
            Return ConvHelper.TryStringToBoolean(GetValue(settingName))
        End Function

        Public Function GetValueAsInteger(settingName As String, defaultValue As Integer) As Integer
            Return ConvHelper.TryInteger(GetValue(settingName), defaultValue)
        End Function

        Public Function GetValueAsInteger(settingName As String) As Nullable(Of Integer)
            Return ConvHelper.TryInteger(GetValue(settingName))
        End Function

        Public Function GetValueAsDate(settingName As String, defaultValue As DateTime) As DateTime
            Return ConvHelper.TryDate(GetValue(settingName), defaultValue)
        End Function

        Public Function GetValueAsDate(settingName As String) As Nullable(Of DateTime)
            Return ConvHelper.TryDate(GetValue(settingName))
        End Function
    End Class

    Public Class LoadAllSettings
        Inherits DAODataCommand.DataLoaderAllRecords(Of SystemSettings)

        Public Sub New()
            MyBase.new()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
        End Sub

        Public Sub New(p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
        End Sub

        ''' <summary>
        ''' LoadTable fetches every row, SystemSetting wraps that table with the schema, and
        ''' AllSystemSettings is built over that wrapper.
        ''' </summary>
        Public Function LoadAll() As AllSystemSettings
            Dim returnTable As DataTable = Me.LoadTable
            Dim settingTable As New SystemSetting(Sch, returnTable)
            Return New AllSystemSettings(settingTable)
        End Function

    End Class

    Public Class AddRecord
        Inherits DAODataCommand.BaseInsertCommand(Of SystemSettings)

        Public Sub New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
        End Sub

        Public Sub New(p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
        End Sub

        ''' <summary>
        ''' The AddField order fixes the parameter indices 0 to 6 used by AddSetting, so the two
        ''' lists must change together.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(sqlBuilder As IInsertCommandBuilder)
            sqlBuilder.AddField(Sch.Fn(SystemSettings.Fields.Setting_Name), String.Empty, DbType.String)
            sqlBuilder.AddField(Sch.Fn(SystemSettings.Fields.Setting_Value), String.Empty, DbType.String)
            sqlBuilder.AddField(Sch.Fn(SystemSettings.Fields.Category), String.Empty, DbType.String)
            sqlBuilder.AddField(Sch.Fn(SystemSettings.Fields.System_Setting_Description), String.Empty, DbType.String)
            ' Data type and the min and max bounds are typed Int32.
            sqlBuilder.AddField(Sch.Fn(SystemSettings.Fields.Data_Type), 0, DbType.Int32)
            sqlBuilder.AddField(Sch.Fn(SystemSettings.Fields.Min_Number_Value), 0, DbType.Int32)
            sqlBuilder.AddField(Sch.Fn(SystemSettings.Fields.Max_Number_Value), 0, DbType.Int32)
        End Sub

        ''' <summary>
        ''' Each parameter is set by index to match the ConfigureBuilder order, name first through
        ''' maxValue last, then the insert runs once.
        ''' </summary>
        Public Sub AddSetting(name As String, value As String, category As String, description As String, dataType As Integer, minValue As Integer, maxValue As Integer)
            Me.m_dbCommand.Parameters.Item(0).Value = name
            Me.m_dbCommand.Parameters.Item(1).Value = value
            Me.m_dbCommand.Parameters.Item(2).Value = category
            Me.m_dbCommand.Parameters.Item(3).Value = description
            Me.m_dbCommand.Parameters.Item(4).Value = dataType
            Me.m_dbCommand.Parameters.Item(5).Value = minValue
            Me.m_dbCommand.Parameters.Item(6).Value = maxValue
            Me.DAOManager.ExecutionManager.ExecuteNonQuery(Me.m_dbCommand)
        End Sub
    End Class

End Namespace
