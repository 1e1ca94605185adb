' Dispatches archive history requests on the model state's action key to one private handler per
' action. Handlers read inputs from the model state's hash table and write results back into it,
' mostly under "DataSet" and "ReturnValue". Listing, selecting and insert set-up go through
' DisplayBuilderHelper and are limited by the privileges stored at dispatch. The single-record
' delete builds and runs its own SQL through DAOHelper.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports System.Data.OracleClient
Imports Unique.Meta
Imports Unique.Utilities

Public Class ArchiveHistory
    Implements IDAOHandler
    ''' <summary>
    ''' Set at the start of every ProcessRequest call and read by the list, select and insert-begin
    ''' handlers, so those handlers rely on ProcessRequest having run first.
    ''' </summary>
    Private m_MediaImportPrjPrivs As Privileges

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Privileges are stored before dispatching. An unknown action key raises an exception whose
    ''' message is the InvalidAction resource formatted with that key.
    ''' </summary>
    Public Sub ProcessRequest(ByVal p_modelState As ModelState, ByVal p_privileges As CAIRS.Common.Privileges) Implements IDAOHandler.ProcessRequest
        m_MediaImportPrjPrivs = p_privileges
        Select Case p_modelState.ActionKey
            Case "ArchiveHistory.INSERT.BEGIN"
                Do_InsertBegin(p_modelState)
            Case "ArchiveHistory.INSERT"
                Do_Insert(p_modelState)
            Case "ArchiveHistory.LIST"
                Do_ArchiveHistoryList(p_modelState)
            Case "ArchiveHistory.UPDATE"
                Do_Update(p_modelState)
            Case "ArchiveHistory.SELECT"
                Do_Select(p_modelState)
            Case "ArchiveHistory.DELETE"
                Do_DeleteArchiveHistory(p_modelState)
            Case "ArchiveHistory.DELETE.FromList"
                Do_DeleteBAcctFromList(p_modelState)
            Case "ArchiveHistory.SELECT.TestProjectNameExists"
                Do_TestProjectNameExists(p_modelState)
            Case Else
                Throw New Exception(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub
    Private Sub Do_ArchiveHistoryList(ByVal p_modelState As ModelState)
        Dim dispBuilder As New DisplayBuilderHelper(p_modelState)
        Dim ds As DataSet = dispBuilder.BuildDisplayDataByUserPrivileges("ArchiveHistory.List", m_MediaImportPrjPrivs)
        p_modelState.HashTable("DataSet") = ds
    End Sub
    ''' <summary>
    ''' Builds only the schema of the insert/update display for an empty form, and returns the
    ''' caller's user GUID alongside it under "UserGUID".
    ''' </summary>
    Private Sub Do_InsertBegin(ByVal p_modelState As ModelState)
        Dim dispBuilder As New DisplayBuilderHelper(p_modelState)
        Dim dsSchema = dispBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, "ArchiveHistory.InsertUpdate", m_MediaImportPrjPrivs)
        p_modelState.HashTable("DataSet") = dsSchema
        p_modelState.HashTable("UserGUID") = m_MediaImportPrjPrivs.UserGUID
    End Sub
    ''' <summary>
    ''' Expects the edited DataSet under "DataSet" and adds the helper's success flag under
    ''' "ReturnValue". Do_Insert follows the same flow but inserts the rows instead.
    ''' </summary>
    Private Sub Do_Update(ByVal modelState As ModelState)
        Dim dispBuilder As New DisplayBuilderHelper(modelState)
        Dim ds As DataSet = DirectCast(modelState.HashTable("DataSet"), DataSet)
        Dim ret As Boolean = dispBuilder.ModifyDataForDisplay(ds, "ArchiveHistory.InsertUpdate")
        modelState.HashTable.Add("ReturnValue", ret)
    End Sub
    Private Sub Do_Insert(ByVal modelState As ModelState)
        Dim dispBuilder As New DisplayBuilderHelper(modelState)
        Dim ds As DataSet = DirectCast(modelState.HashTable("DataSet"), DataSet)
        Dim ret As Boolean = dispBuilder.InsertDataForDisplay(ds, "ArchiveHistory.InsertUpdate")
        modelState.HashTable.Add("ReturnValue", ret)
    End Sub
    Private Sub Do_Select(ByVal p_modState As ModelState)
        ' The "GUID" entry is converted through its string form before the list display is
        ' narrowed to the row whose GUID column matches.
        Dim gdProjectGUID As New GUID(p_modState.HashTable("GUID").ToString())
        Dim dispBuilder As New DisplayBuilderHelper(p_modState)
        Dim ds As DataSet = dispBuilder.BuildDisplayDataByUserPrivileges("ArchiveHistory.List", m_MediaImportPrjPrivs, gdProjectGUID, "GUID")
        p_modState.HashTable("DataSet") = ds
    End Sub
    Private Sub Do_DeleteArchiveHistory(ByVal modelState As ModelState)
        ' The record to delete is identified by the "TemplateGUID" entry, not by "GUID" as in
        ' Do_Select.
        Dim gdArchiveHistoryGUID As GUID = CType(modelState.HashTable("TemplateGUID"), GUID)
        Dim helper As New DAOHelper()
        Dim cmdBldr As New DAOHelper.DAOCommandBuilder(helper)
        Dim schema As New Schema.ArchiveHistory
        ' The builder is cleared, then the statement is assembled piece by piece as DELETE FROM
        ' table WHERE table.GUID-column = 'value'.
        cmdBldr.Reset()
        cmdBldr.AddRawSQLText("DELETE FROM " & schema.TableName)
        cmdBldr.AddRawSQLText(" WHERE " & schema.TableName & "." & schema.Fn(Common.Schema.ArchiveHistory.Fields.GUID))
        cmdBldr.AddRawSQLText(" = '" & gdArchiveHistoryGUID.ToString() & "'")
        Dim Cmd = cmdBldr.BuildDbCommand()
        Try
            helper.DB.ExecuteScalar(Cmd)
        Catch ex As Exception
            ' The new message carries the full text of the original exception, including its stack
            ' trace, but the original is not attached as an inner exception.
            Throw New Exception(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the rows of the supplied list DataSet using the list display definition rather than
    ''' the insert/update one.
    ''' </summary>
    Private Sub Do_DeleteBAcctFromList(ByVal modelState As ModelState)
        Dim dispBuilder As New DisplayBuilderHelper(modelState)
        Dim ds As DataSet = CType(modelState.HashTable("DataSet"), DataSet)
        Dim ret As Boolean = dispBuilder.DeleteDataForDisplay(ds, "ArchiveHistory.List")
        modelState.HashTable.Add("ReturnValue", ret)
    End Sub
    Private Sub Do_TestProjectNameExists(ByVal p_modelState As ModelState)
    End Sub

End Class
