' Runs global search requests against a Solr search engine and handles admin commands for that
' service. DoList hands each request to DoGlobalSearch, which registers the request's token in a
' shared set and checks that set before every expensive step, so a newer request can make an older
' one stop early. The search result XML is written back into the model state hash table. Custom
' action keys dispatch to start, restart, stop, reindex, ping and test-query handlers; the first
' four go through DoExecUtility, which refuses to run while Solr is disabled. DoUpdate stores
' records for later delta import.
Imports Unique.CAIRS.Common.GlobalSearch
Imports Unique.CAIRS.Common.Helpers.DAOCore.Testing
Imports Unique.CoreBase.GlobalSearch
Imports Unique.Framework
Imports Unique.Framework.Storage
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports Unique.Utilities.Solr

''' <summary>
''' Global Search DAO
''' </summary>
''' <remarks>The global search feature utilizes SOLR.</remarks>
Public Class GlobalSearch
    Inherits DAOBase
#Region "Class Variables"
    ''' <summary>
    ''' Shared across all instances and replaced on every construction, because Settings runs each
    ''' time the constructor calls the base constructor.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.GlobalSearch
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    ''' <summary>
    ''' Must be Shared because it is evaluated as the argument to MyBase.New, before any instance
    ''' member can be used.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.GlobalSearch
        Return New DAOBaseHelper(m_actionClass, "GlobalSearch")
    End Function
#End Region

#Region "List"
    'Just a dictionary of search tokens
    Private Shared Property CurrentSearchTokens As New HashSet(Of Guid)
    ''' <summary>
    ''' Guards CurrentSearchTokens, a HashSet shared by every instance and thread, which is not safe
    ''' for concurrent use without this lock.
    ''' </summary>
    Private Shared m_lockObject As New Object

    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        DoGlobalSearch(p_modelState)
    End Sub

    ''' <summary>
    ''' A superseded search returns at the next cancellation check without writing
    ''' GlobalSearch.Results. Its token needs no removal, because the newer search already removed
    ''' it.
    ''' </summary>
    Private Sub DoGlobalSearch(ByVal p_modelState As ModelState)

        'Keep track of the current search tokens, that way a previous search can just skip over any subsequent work that is not needed
        DoAddCurrent_RemovePrevious_SearchToken(p_modelState)

        Dim Query As String = StringManip.ObjectToString(p_modelState.HashTable("GlobalSearch.Query"))
        Dim CategoryKey = DirectCast(p_modelState.HashTable("GlobalSearch.CategoryKey"), SearchCategoryDefinition.CategoryKey)

        ' Paging offset defaults to 0, the first page, when the caller sends none.
        Dim ResultStartIndex As Integer = 0
        If p_modelState.HashTable.Contains("ResultStartIndex") Then
            ResultStartIndex = CInt(p_modelState.HashTable("ResultStartIndex"))
        End If

        If IsCurrentSearchCancelled(p_modelState) Then Return

        Dim cns As New CairsNetSolrUtility(Me.m_UserPrivs)
        Dim resultXml As String = cns.GetSearchResults(Query, CategoryKey, ResultStartIndex, "xml")

        'Add a tilde to search with fuzzy logic if no results found.
        If SearchResultCollection.GetNumFound(resultXml) = 0 AndAlso Not Query.EndsWith("~") Then

            If IsCurrentSearchCancelled(p_modelState) Then Return
            ' Example: "reprt" with zero hits is retried once as "reprt~". A query already ending
            ' in "~" is never retried, so no double tilde is built.
            resultXml = cns.GetSearchResults(Query & "~", CategoryKey, ResultStartIndex, "xml")

            ' Set only when the fuzzy retry runs, so callers find this key absent after a normal
            ' search.
            p_modelState.HashTable("IsAutoFuzzySearched") = True
        End If

        If IsCurrentSearchCancelled(p_modelState) Then Return
        p_modelState.HashTable("GlobalSearch.Results") = resultXml

        ' Removing the finished token keeps the shared set from growing with completed searches.
        DoRemoveCurrentSearchToken(p_modelState)
    End Sub
    ''' <summary>
    ''' Adding the new token and removing the previous one happen under one lock. Example: search A
    ''' holds token a, so the set is {a}. Search B then arrives with current b and previous a, and
    ''' the set becomes {b}. A's next IsCurrentSearchCancelled returns True.
    ''' </summary>
    Private Sub DoAddCurrent_RemovePrevious_SearchToken(ByVal p_modelState As ModelState)
        SyncLock m_lockObject
            Me.CurrentSearchTokens.Add(GuidHelper.ObjectToGuid(p_modelState.HashTable("CurrentSearchToken")))
            'Verify that previous Guid is not nothing; new searches would have nothing for the previous Guid.
            Dim PreviousGuid = p_modelState.HashTable("PreviousSearchToken")
            If PreviousGuid IsNot Nothing Then
                Me.CurrentSearchTokens.Remove(GuidHelper.ObjectToGuid(PreviousGuid))
            End If
        End SyncLock
    End Sub
    Private Sub DoRemoveCurrentSearchToken(ByVal p_modelState As ModelState)
        SyncLock m_lockObject
            Me.CurrentSearchTokens.Remove(GuidHelper.ObjectToGuid(p_modelState.HashTable("CurrentSearchToken")))
        End SyncLock
    End Sub
    ''' <summary>
    ''' A token absent from the set counts as cancelled. That covers tokens removed by a newer
    ''' search and tokens already removed after completion.
    ''' </summary>
    Private Function IsCurrentSearchCancelled(ByVal p_modelState As ModelState) As Boolean
        Dim CurrentToken = GuidHelper.ObjectToGuid(p_modelState.HashTable("CurrentSearchToken"))
        SyncLock m_lockObject
            Return Not Me.CurrentSearchTokens.Contains(CurrentToken)
        End SyncLock
    End Function

#End Region

#Region "Custom Action Key Processing"

    ''' <summary>
    ''' Unrecognized action keys fall through to the base class handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "GlobalSearch.SystemAdmin.StartService"
                DoStartService(p_modelState)
            Case "GlobalSearch.SystemAdmin.RestartService"
                DoRestartService(p_modelState)
            Case "GlobalSearch.SystemAdmin.StopService"
                DoStopService(p_modelState)
            Case "GlobalSearch.SystemAdmin.Reindex"
                DoReindex(p_modelState)
            Case "GlobalSearch.SystemAdmin.Ping"
                DoPing(p_modelState)
            Case "GlobalSearch.SystemAdmin.TestQuery"
                DoTestQuery(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    Private Sub DoStartService(ByVal p_modelState As ModelState)
        DoExecUtility(New Action(Sub() SolrUtility.BootupService(True)), "Successfully started the search engine service.", "Failed to start the search engine service.", p_modelState)
    End Sub
    Private Sub DoRestartService(ByVal p_modelState As ModelState)
        DoExecUtility(New Action(Sub() SolrUtility.RestartService(True)), "Successfully restarted the search engine service.", "Failed to restart the search engine service.", p_modelState)
    End Sub
    Private Sub DoStopService(ByVal p_modelState As ModelState)
        DoExecUtility(New Action(Sub() SolrUtility.StopService(True)), "Successfully stopped the search engine service.", "Failed to stop the search engine service.", p_modelState)
    End Sub
    Private Sub DoReindex(ByVal p_modelState As ModelState)
        ' AndAlso skips reading the value when the key is absent, so ThrowErrors defaults to
        ' False.
        Dim throwErrors As Boolean = p_modelState.HashTable.ContainsKey("ThrowErrors") AndAlso p_modelState.GetValueFromHash(Of Boolean)("ThrowErrors")
        DoExecUtility(New Action(Sub() CairsNetSolrUtility.PerformFullImport(throwErrors)), "Reindex successful.", "Reindex failed.", p_modelState)
    End Sub
    ''' <summary>
    ''' Unlike the other admin commands, this does not check whether Solr is enabled in settings. It
    ''' only reports reachability.
    ''' </summary>
    Private Sub DoPing(ByVal p_modelState As ModelState)
        If SolrUtility.IsAlive() Then
            p_modelState.HashTable("ReturnMessage") = "The search engine service is running."
        Else
            p_modelState.HashTable("ReturnMessage") = "Unable to connect to the search engine service."
        End If
    End Sub
    Private Sub DoExecUtility(ByVal utilMethod As [Delegate], ByVal SuccessMessage As String, ByVal FailedMessage As String, ByVal p_modelState As ModelState)
        ' When disabled, this throws before ReturnMessage is set, so no success or failure message
        ' is written.
        If Not SystemSetting.Category.SOLR.EnableSOLRSearch Then Throw New InvalidOperationException("SOLR is currently disabled in settings.  SOLR commands cannot be executed with SOLR is disabled.")
        Try
            ' DynamicInvoke wraps any exception from the delegate in a TargetInvocationException.
            ' The catch sets the failure message and rethrows that wrapper.
            utilMethod.DynamicInvoke()
            p_modelState.HashTable("ReturnMessage") = SuccessMessage
        Catch ex As Exception
            p_modelState.HashTable("ReturnMessage") = FailedMessage
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' A very small and simple update to store records in ObjectStorage if they need to be solr delta imported.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        Dim SolrRecords = DirectCast(p_modelState.HashTable("SolrRecords"), List(Of SolrRecord))
        ' Overwrites whatever list was stored under this key with the records from the request.
        ObjectStorage.Set(ObjectStorage.Keys.IndexMenuActionView, SolrRecords)
    End Sub
    Private Sub DoTestQuery(ByVal p_modelState As ModelState)
        Dim TestQuery = p_modelState.GetValueFromHash(Of String)("GlobalSearch.TestQuery")
        Dim testCommand = New DAOTestQueryCommand(TestQuery)
        ' The caller receives the column names reported for the test query under ReturnValue.
        p_modelState.HashTable("ReturnValue") = testCommand.GetColumnNames
    End Sub

#End Region

End Class
