' Two DAOs over form layout tables, each saving one layout by deleting its rows and then inserting
' them again. FormLayout sends its admin update key to DoAdminLayoutUpdate and refuses the plain
' update. That method deletes every row with the layout key and inserts four columns taken from
' the first row of the first table in "DataSet". FormSharedLayout keys rows by layout key and
' layout name. Its update deletes the row's name and any new name given in the model state, then
' inserts the row again. Settings runs inside the base constructor call, so each new instance
' resets the shared action class.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.Search

#Region "Form Layout"
Public Class FormLayout
    Inherits DAOBase

    ''' <summary>
    ''' Shared and reassigned by Settings on every construction; ManageCustomActionKey compares the
    ''' incoming key against it.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.FormLayout

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Must be Shared because it runs as the argument to MyBase.New, before the instance exists.
    ''' </summary>
    Private Overloads Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.FormLayout
        Dim temp As New DAOBaseHelper(m_actionClass, "Form Layout")
        Return temp
    End Function

    ''' <summary>
    ''' This method should handle each custom ActionKey for this DAO
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.AdminLayoutUpdateKey
                DoAdminLayoutUpdate(p_modelState)
            Case Else
                ' Handle other (normal) CRUD operations
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    'Console Protocol Layout is in this table but is SHARED.  Cannot do Update.  Need to handle in DoAdminLayoutUpdate to preserve the Console Protocol Views.
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        Throw New ApplicationException("Update not supported in this context.")
    End Sub

    Private Sub DoAdminLayoutUpdate(ByVal p_modelState As Utilities.ModelState)
        Dim ds As Data.DataSet = DirectCast(p_modelState.HashTable("DataSet"), Data.DataSet)
        ' The guard runs before Tables(0) and Rows(0) are read. Only that first row is saved; any
        ' other rows are ignored.
        If Not IsDatasetWithRows(ds) Then Throw New ApplicationException("Dataset did not contain expected data.")
        Dim dt As Data.DataTable = ds.Tables(0)
        Dim dr As Data.DataRow = dt.Rows(0)

        Dim schForm As New Common.Schema.FormLayoutAdmin
        Dim formLayoutKey As String = dr(schForm.FnFormLayoutKey).ToString

        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager
        Dim cmd As ICommandBuilder = daoManager.CreateCommandBuilder

        ' Removes every row with this layout key, whatever its other columns hold, so the insert
        ' below leaves exactly the submitted row for the key.
        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText(schForm.TableName)
        cmd.AddWhereClause()
        cmd.AddSQLExpression(schForm.FnFormLayoutKey, "=", formLayoutKey, DbType.String)

        Using dbCmd As Data.Common.DbCommand = cmd.BuildDbCommand()
            daoManager.ExecutionManager.ExecuteNonQuery(dbCmd)
        End Using

        ' Only GUID, data, key and version are written; any other column of the table gets no
        ' value from this insert.
        Dim insert As IInsertCommandBuilder = daoManager.CreateInsertCommandBuilder(schForm.TableName)
        insert.AddField(DoAdminLayoutUpdate_BuildInsertField(dr, schForm.FnGUID, System.Data.DbType.Guid))
        insert.AddField(DoAdminLayoutUpdate_BuildInsertField(dr, schForm.FnData, System.Data.DbType.Binary))
        insert.AddField(DoAdminLayoutUpdate_BuildInsertField(dr, schForm.FnFormLayoutKey, System.Data.DbType.String))
        insert.AddField(DoAdminLayoutUpdate_BuildInsertField(dr, schForm.FnVersion, System.Data.DbType.Int32))

        Using dbCmd As Data.Common.DbCommand = insert.BuildDbCommand()
            daoManager.ExecutionManager.ExecuteNonQuery(dbCmd)
        End Using

    End Sub
    Private Function DoAdminLayoutUpdate_BuildInsertField(ByVal dr As DataRow, ByVal fieldName As String, ByVal dataType As DbType) As Item
        ' Pairs the column name with the row's value of that column, typed by the DbType the
        ' caller passes.
        Return New Item(fieldName, "=", dr(fieldName), dataType)
    End Function

End Class
#End Region

#Region "Shared Form Layout"
Public Class FormSharedLayout
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.FormSharedLayout

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Overloads Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.FormSharedLayout
        Dim temp As New DAOBaseHelper(m_actionClass, "Shared Form Layout")
        ' Only the shared DAO sets a source schema; FormLayout leaves it at whatever DAOBaseHelper
        ' sets by default.
        temp.SourceSchema = New Common.Schema.FormLayoutShared
        Return temp
    End Function

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        Dim ds As Data.DataSet = DirectCast(p_modelState.HashTable("DataSet"), Data.DataSet)
        If Not IsDatasetWithRows(ds) Then Throw New ApplicationException("Dataset did not contain expected data.")
        Dim dt As Data.DataTable = ds.Tables(0)
        Dim dr As Data.DataRow = dt.Rows(0)

        Dim schFormLayout As Common.Schema.FormLayoutShared = New Common.Schema.FormLayoutShared
        ' DBNull.ToString gives an empty string, so a null layout name counts as empty in the
        ' checks below.
        Dim formLayoutKey As String = dr(schFormLayout.FnFormLayoutKey).ToString
        Dim layoutName As String = dr(schFormLayout.FnLayoutName).ToString

        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager
        Dim cmd As ICommandBuilder = daoManager.CreateCommandBuilder

        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText(schFormLayout.TableName)
        cmd.AddWhereClause()
        cmd.AddSQLExpression(schFormLayout.FnFormLayoutKey, "=", formLayoutKey, DbType.String)
        cmd.AddAndClause()
        ' The key expression is added before the name expression, which is why the name is the
        ' second parameter changed below.
        cmd.AddSQLExpression(schFormLayout.FnLayoutName, "=", layoutName, DbType.String)


        Using dbCmd As Data.Common.DbCommand = cmd.BuildDbCommand()
            'delete the changed layout
            If layoutName <> String.Empty Then
                daoManager.ExecutionManager.ExecuteNonQuery(dbCmd)
            End If
            'if name changed then also remove record with new name
            Dim newLayoutName As String = Utilities.StringManip.ObjectToString(p_modelState.HashTable(schFormLayout.FnLayoutName))
            If newLayoutName <> String.Empty Then
                ' Reuses the built command with only the name parameter swapped. For example, key
                ' "Orders", row name "Mine" and new name "Team" delete ("Orders", "Mine") and then
                ' ("Orders", "Team").
                dbCmd.Parameters.Item(1).Value = newLayoutName
                daoManager.ExecutionManager.ExecuteNonQuery(dbCmd)
            End If
        End Using
        'add back new layout
        If layoutName <> String.Empty Then
            Dim insert As IInsertCommandBuilder = daoManager.CreateInsertCommandBuilder(schFormLayout.TableName)
            insert.AddField(DoUpdate_BuildInsertField(dr, schFormLayout.FnGUID, System.Data.DbType.Guid))
            insert.AddField(DoUpdate_BuildInsertField(dr, schFormLayout.FnData, System.Data.DbType.Binary))
            insert.AddField(DoUpdate_BuildInsertField(dr, schFormLayout.FnFormLayoutKey, System.Data.DbType.String))
            insert.AddField(DoUpdate_BuildInsertField(dr, schFormLayout.FnVersion, System.Data.DbType.Int32))
            ' Unlike the admin insert, the layout name is written as a fifth column.
            insert.AddField(DoUpdate_BuildInsertField(dr, schFormLayout.FnLayoutName, System.Data.DbType.String))

            Using dbCmd As Data.Common.DbCommand = insert.BuildDbCommand()
                daoManager.ExecutionManager.ExecuteNonQuery(dbCmd)
            End Using
        End If

    End Sub
    Private Function DoUpdate_BuildInsertField(ByVal dr As DataRow, ByVal fieldName As String, ByVal dataType As DbType) As Item
        Return New Item(fieldName, "=", dr(fieldName), dataType)
    End Function
End Class

#End Region
