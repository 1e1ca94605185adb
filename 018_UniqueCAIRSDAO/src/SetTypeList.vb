' Lists every row of the SetTypeList view. DoList opens a connection, runs the SELECT * command
' built by ListCmd, and adds the resulting DataSet to the model state under "DataSet".
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class SetTypeList
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated as an argument to MyBase.New, before the instance exists.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim daoHelper As DAOBase.DAOBaseHelper
        daoHelper = New DAOBase.DAOBaseHelper(New CAIRS.Common.Actions.SetTypeList, "SetTypeList")
        daoHelper.SourceSchema = New CAIRS.Common.Schema.View.SetTypeList
        Return daoHelper
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet
        Using cn As DbConnection = daoHelper.DB.CreateConnection
            Using cmd As DbCommand = ListCmd(daoHelper)
                cmd.Connection = cn
                ds = daoHelper.DB.ExecuteDataSet(cmd)
            End Using
        End Using
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    Private Function ListCmd(ByVal dao As DAOHelper) As DbCommand
        Dim builder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText(String.Format("SELECT * FROM {0}", "SetTypeList"))
        Return builder.BuildDbCommand(True)
    End Function


End Class
