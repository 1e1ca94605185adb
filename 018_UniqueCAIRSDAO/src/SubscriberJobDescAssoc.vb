' Routes requests by action key to load one subscriber's job-description rows, save an edited
' DataSet, or list distinct job descriptions, with data passed in and out through the model
' state's HashTable. ProcessRequest stores the caller's privileges and then calls one private
' handler. The insert-begin and list handlers build a SELECT through DAOHelper's command builder,
' fill a new DataSet and store it under "DataSet". The update handler reads that same key, so a
' DataSet must be placed there before an update.
Imports Unique.UtilityBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class SubscriberJobDescAssoc
  Implements IDAOHandler

  ''' <summary>
  ''' Overwritten on each ProcessRequest call with the caller's privileges.
  ''' </summary>
  Private m_UserPrivs As Privileges
  Public Sub New()

  End Sub

  Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Privileges) Implements IDAOHandler.ProcessRequest
    m_UserPrivs = p_privileges
    Select Case p_modelState.ActionKey
      Case "SubscriberJobDescAssoc.INSERT.BEGIN"
        Me.Do_InsertBegin(p_modelState)
      Case "SubscriberJobDescAssoc.UPDATE"
        Me.Do_Update(p_modelState)
      Case "SubscriberJobDescAssoc.LIST"
        Me.Do_List(p_modelState)
      Case Else
        ' Any other key ends here, with the key formatted into the InvalidAction resource message.
        Throw New Exception(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
    End Select
  End Sub

  Private Sub Do_InsertBegin(ByVal p_modelState As Utilities.ModelState)

    ' Expects "GUID" to hold a value whose string form parses as a Guid; a missing entry or a bad
    ' format throws before any query runs.
    Dim subsguid As System.Guid = New Guid(p_modelState.HashTable("GUID").ToString)
    Dim myds As New DataSet
    Dim daosubsJobDescAssoc As Data.Common.DbDataAdapter
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)


    Dim subsJobDesc As New SubscriberJobDescription
    daosubsJobDescAssoc = daoHelper.GetAdapterWithCommandBuilder()

    Dim selectCommandDB As Data.Common.DbConnection = daoHelper.DB.CreateConnection

    Dim DAOcommandSubscriberJobDesc As New DAOHelper.DAOCommandBuilder(daoHelper)

    DAOcommandSubscriberJobDesc.AddRawSQLText("SELECT * FROM " & subsJobDesc.TableName)
    DAOcommandSubscriberJobDesc.AddRawSQLText(" WHERE " & subsJobDesc.Fn(SubscriberJobDescription.Fields.SubscriberGUID) & " = ")
    ' The subscriber GUID is bound as a typed parameter, so only table and column names come from
    ' raw text.
    DAOcommandSubscriberJobDesc.AddSQLParameter("subscriberGuid", subsguid, Data.DbType.Guid)
    daosubsJobDescAssoc.SelectCommand = DAOcommandSubscriberJobDesc.BuildDbCommand(True)
    daosubsJobDescAssoc.SelectCommand.Connection = selectCommandDB
    ' Fill opens the connection itself when it is closed and closes it again afterwards.
    daosubsJobDescAssoc.Fill(myds)

    p_modelState.HashTable.Add("DataSet", myds)

  End Sub

  Private Sub Do_Update(ByVal p_modelState As Utilities.ModelState)
    Dim displaybuilder_h As New DisplayBuilderHelper
    Dim myds As DataSet = p_modelState.HashTable("DataSet")

    ' The Boolean outcome of the save is handed back to the caller under "ReturnValue".
    Dim result As Boolean = displaybuilder_h.SaveAllDataForDisplay(myds, "SubscribersJobDescAssoc.InsertUpdate", 0, 0, Data.DataRowState.Unchanged)
    p_modelState.HashTable.Add("ReturnValue", result)

  End Sub

  Private Sub Do_List(ByVal p_modelSTate As Utilities.ModelState)
    Dim myds As New DataSet
    Dim daosubsJobDescAssoc As Data.Common.DbDataAdapter
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)


    Dim subsJobDesc As New SubscriberJobDescription
    daosubsJobDescAssoc = daoHelper.GetAdapterWithCommandBuilder()

    Dim selectCommandDB As Data.Common.DbConnection = daoHelper.DB.CreateConnection

    Dim DAOcommandSubscriberJobDesc As New DAOHelper.DAOCommandBuilder(daoHelper)

    ' DISTINCT together with ORDER BY on the same column returns each job description once, in
    ' sorted order, however many subscribers share it.
    DAOcommandSubscriberJobDesc.AddRawSQLText("SELECT DISTINCT " & subsJobDesc.Fn(SubscriberJobDescription.Fields.JobDescription))
    DAOcommandSubscriberJobDesc.AddRawSQLText(" FROM " & subsJobDesc.TableName)
    DAOcommandSubscriberJobDesc.AddRawSQLText(" ORDER BY " & subsJobDesc.Fn(SubscriberJobDescription.Fields.JobDescription))

    daosubsJobDescAssoc.SelectCommand = DAOcommandSubscriberJobDesc.BuildDbCommand(True)
    daosubsJobDescAssoc.SelectCommand.Connection = selectCommandDB
    daosubsJobDescAssoc.Fill(myds)

    p_modelSTate.HashTable.Add("DataSet", myds)
  End Sub

End Class
