''' <summary>
''' Batches queued change entries and pushes them into the search index. A consumer loop drains the
''' queue and waits briefly for more entries. It commits a batch once the batch holds 1000 entries,
''' the queue runs dry, or 10 seconds have passed since the last commit. Each commit purges
''' delta-log rows older than an hour before the index's last modification, bulk-inserts one log row
''' per entry, and asks CairsNetSolrUtility for an incremental import limited to the entities the
''' batch touched. CairsNetSolrUtility builds per-user filtered search URLs and runs full,
''' incremental or per-entity imports, either through its own SQL-driven importer (which flattens
''' nested entity queries into records uploaded in batches of 100) or through the base class's Solr
''' import methods, chosen by a lazily read system setting.
''' </summary>
Public Class ProducerConsumerChangeLog
  Inherits Unique.Utilities.Pattern.ProducerConsumer(Of ChangeEntry)

  ''' <summary>
  ''' A pending batch is committed once it reaches this many entries, even if more are still queued.
  ''' </summary>
  Private Const BatchCommitMaxRecords As Integer = 1000
  ''' <summary>
  ''' Longest time, in seconds since the last commit, that gathered entries wait before being
  ''' committed; the clock also starts when the consumer loop starts.
  ''' </summary>
  Private Const BatchCommitMaxSeconds As Integer = 10
  ''' <summary>
  ''' Poll interval for both the wait-for-more-entries loop and the wait-for-import loop.
  ''' </summary>
  Private Const THREAD_SLEEP_MS As Integer = 1000

  ''' <summary>
  ''' Delta log rows logged more than this many minutes before the index's last modification time
  ''' are purged before each batch.
  ''' </summary>
  Private Const DeltaRecordLifeMinutes As Integer = 60

  ''' <summary>
  ''' Runs only when search indexing is enabled in system settings; otherwise it returns at once and
  ''' nothing is consumed here. Each pass takes one entry, may wait for more, and may commit; the
  ''' loop ends only when Consume returns Nothing.
  ''' </summary>
  Protected Overrides Sub ManageConsumerActionAsync()

    If Not Unique.Framework.SystemSetting.Category.SOLR.TryGetIsEnabled(False) Then
      Return
    End If

    Dim lstDeltaEntry As New List(Of ChangeEntry)
    ' Timer for the batch wait, restarted after each successful commit.
    Dim dtLastCommit As Date = Date.Now
    Do
      Dim objEntry As ChangeEntry = Me.Consume()
      If objEntry Is Nothing Then
        Exit Sub
      End If

      lstDeltaEntry.Add(objEntry)

      'wait until max waiting time or max record is hit
      If lstDeltaEntry.Count < BatchCommitMaxRecords Then
        ' Sleeps in one-second steps while nothing new is queued; as soon as another entry arrives
        ' the loop falls through to take it, so entries keep accumulating while they keep coming.
        While Me.IsQueueEmpty AndAlso Not IsPastMaxBatchCommitWaitTime(dtLastCommit)
          System.Threading.Thread.Sleep(THREAD_SLEEP_MS)
        End While
      End If

      'commit only if the maximum number hit or queue is empty
      If Not (Not Me.IsQueueEmpty AndAlso lstDeltaEntry.Count < BatchCommitMaxRecords) OrElse IsPastMaxBatchCommitWaitTime(dtLastCommit) Then
        Try
          BatchCommitChangeLog(lstDeltaEntry)
          ' Clearing the list and restarting the timer happen only after a successful commit.
          lstDeltaEntry.Clear()
          dtLastCommit = Date.Now
        Catch ex As Exception
          ' If exception is thrown, do not retry. Delta should be performed via full import.
          Unique.CAIRS.Common.EventLogWriter.WriteExceptionToEventLog(ex, "Search Index Delta update error.", EventLogEntryType.Error)
        End Try
      End If

    Loop
  End Sub

  ''' <summary>
  ''' True once at least BatchCommitMaxSeconds have elapsed, using local time like the caller's
  ''' timestamps.
  ''' </summary>
  Private Function IsPastMaxBatchCommitWaitTime(lastCommitTime As Date) As Boolean
    Return (Date.Now - lastCommitTime).TotalSeconds >= BatchCommitMaxSeconds
  End Function


  ''' <summary>
  ''' Order matters: old log rows are purged using the index's current modification time, then the
  ''' new rows are inserted, then the partial import is started. isPerformDelete is filled by the
  ''' insert step and decides whether the import runs deletions.
  ''' </summary>
  Private Sub BatchCommitChangeLog(lstChange As List(Of ChangeEntry))

    'remove out dated records from last run if any
    CleanUpGlobalSearchDeltaImportLog()

    'Get identifiers of changed records
    Dim hshAffectedCategories As New HashSet(Of Unique.Utilities.Solr.SolrConstants.Entity)
    Dim isPerformDelete As Boolean

    'insert record changes into delta log table
    UpdateGlobalSearchDeltaImportLog(lstChange, hshAffectedCategories, isPerformDelete)

    'do actual solr delta update
    DoSolrPartialIndexRefresh(False, hshAffectedCategories, isPerformDelete)
  End Sub

  'bulk insert record changes into GlobalSearchDeltaImportLog table
  Private Sub UpdateGlobalSearchDeltaImportLog(lstChange As List(Of ChangeEntry), ByRef hshAffectedCategories As HashSet(Of Utilities.Solr.SolrConstants.Entity), ByRef isPerformDelete As Boolean)
    'bulk insert to temp table (bulk insert is usually fast (< 10 seconds for a million records)

    Dim tbl As DataTable = (New Common.Schema.Utility.TableBuilder(Of Common.Schema.GlobalSearchDeltaImportLog)).CreateDataTable
    ' Instance used only as the source of column keys for the rows below.
    Dim tmpSample As New Common.Schema.GlobalSearchDeltaImportLog
    isPerformDelete = False

    For Each entry As ChangeEntry In lstChange
      Dim rowData As DataRow = tbl.NewRow()
      rowData.Item(tmpSample.Fn(Common.Schema.GlobalSearchDeltaImportLog.Fields.RecordGUID)) = entry.RecordGUID
      ' Every row gets the current local time, which the cleanup later compares against the index
      ' modification time.
      rowData.Item(tmpSample.Fn(Common.Schema.GlobalSearchDeltaImportLog.Fields.Log_Date)) = Date.Now
      rowData.Item(tmpSample.Fn(Common.Schema.GlobalSearchDeltaImportLog.Fields.Is_Deleted_Record)) = entry.IsDeletedRecord
      tbl.Rows.Add(rowData)

      ' One deleted record in the batch is enough to make the import run its delete step.
      If Not isPerformDelete AndAlso entry.IsDeletedRecord Then
        isPerformDelete = True
      End If

      ' The set merges entities across entries, so each entity is imported once per batch however
      ' many entries name it.
      For Each categ In entry.Entities
        hshAffectedCategories.Add(categ)
      Next
    Next

    Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
    ' All rows go in with a single bulk insert rather than one statement per entry.
    daoManager.BulkManager.ExecuteBulkInsert(tbl)
  End Sub

  'partial solr update (not just delta which may become full import)
  Private Sub DoSolrPartialIndexRefresh(throwErrors As Boolean, hshAffectedEntities As HashSet(Of Utilities.Solr.SolrConstants.Entity), isPerformDelete As Boolean)

    ' With the internal importer only the affected entities are re-imported, and deletes run only
    ' when the batch contained a deletion.
    CairsNetSolrUtility.PerformIncrementalFullImport(throwErrors, hshAffectedEntities, isPerformDelete)

    'this will wait until search index finish since we need timestamp of index finish
    While CoreBase.GlobalSearch.SolrUtility.ImportStatus = CoreBase.GlobalSearch.SolrUtility.SolrImportStatus.Busy
      System.Threading.Thread.Sleep(THREAD_SLEEP_MS)
    End While
  End Sub

  'delete records from GlobalSearchDeltaImportLog table which have already been in the index
  Private Sub CleanUpGlobalSearchDeltaImportLog()
    'use table itself as a time cutoff reference as de-sync date and server datetime is a possibility
    Dim indexLastModifiedTime As Date = CoreBase.GlobalSearch.SolrUtility.IndexLastModified.AddMinutes(-DeltaRecordLifeMinutes)

    Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
    Dim cb As CoreBase.Root.DAOCore.ICommandBuilder = daoManager.CreateCommandBuilder()
    Dim tmp As New Common.Schema.GlobalSearchDeltaImportLog()

    ' Builds DELETE FROM the log table WHERE its log date is earlier than the cutoff.
    With cb
      .AddRawSQLText("DELETE")
      .AddFromClause()
      .AddRawSQLText(tmp.TableName)
      .AddWhereClause()
      .AddRawSQLText(Unique.Utilities.ADOMod.SQLExpr(tmp.Fn(Common.Schema.GlobalSearchDeltaImportLog.Fields.Log_Date), "<", indexLastModifiedTime))
    End With

    Using dbCmd As System.Data.Common.DbCommand = cb.BuildDbCommand()
      daoManager.ExecutionManager.ExecuteNonQuery(dbCmd)
    End Using
  End Sub

End Class


''' <summary>
''' Search front end and importer for the global index; instances carry one user's privileges for
''' building query filters, while import methods and settings are shared.
''' </summary>
Public Class CairsNetSolrUtility
  Inherits Unique.CoreBase.GlobalSearch.SolrUtility

  ''' <summary>
  ''' Shared helper that decides which category keys a user's privileges allow.
  ''' </summary>
  Private Shared Property CategoryHelper As New Common.GlobalSearch.CairsNetSearchCategoryHelper(Of Object)

  ''' <summary>
  ''' Starts True so the first read of UseInternalImporter loads the settings; cleared afterwards so
  ''' they are read only once.
  ''' </summary>
  Private Shared m_IsReadSetting As Boolean = True
  Private Shared m_UseInternalImporter As Boolean

  Private Shared ReadOnly Property UseInternalImporter As Boolean
    Get
      If m_IsReadSetting Then InitSettings()
      Return m_UseInternalImporter
    End Get
  End Property

  Private Shared Sub InitSettings()
    ' A missing or unparseable setting falls back to using the internal importer.
    Dim val As Nullable(Of Boolean) = Unique.Utilities.ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("UseInternalImporter"))
    If val.HasValue Then
      m_UseInternalImporter = val
    Else
      m_UseInternalImporter = True
    End If

    ' Mirror URLs are loaded together with the setting and then kept current by an event handler.
    InitSolrMirrorURLs()
    m_IsReadSetting = False
  End Sub

  ''' <summary>
  ''' Privileges of the searching user; every filter query below is derived from them.
  ''' </summary>
  Private m_UserPrivs As Common.Privileges

  Public Sub New(p_UserPrivs As Common.Privileges)
    Me.m_UserPrivs = p_UserPrivs
  End Sub

  ''' <summary>
  ''' Builds one select URL from the query, response format, start offset, a category facet that
  ''' ignores the tagged category filter (so counts show for every category), the category, site and
  ''' menu/action filters, custom highlight markers, and highlighting off for a bare asterisk query.
  ''' Throws if the user may not search the requested category or any category.
  ''' </summary>
  Public Function GetSearchResults(query As String, categoryKey As Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey, resultStartIndex As Integer, Optional resultFormat As String = "xml") As String

    ReplaceSpaceWithAND(query)
    NormalizeQuery(query)
    ' Doubled braces in the format string produce the literal local parameter {!ex=ctgry}, which
    ' matches the tag set in GetCategoryFilterQuery.
    Dim strUrl As String = String.Format(
      "{0}/select?q={1}&wt={2}&start={3}&facet.field={{!ex=ctgry}}{4}&{5}&hl.tag.pre={6}&hl.tag.post={7}{8}",
      SolrURL,
      query,
      GetEncodedString(resultFormat),
      resultStartIndex,
      Utilities.Solr.SolrConstants.Fn(Utilities.Solr.SolrConstants.Fields.SolrCategory),
      GetFilterQueries(categoryKey),
      "|~S~|",
      "|~E~|",
      HighlightDisabled(query))
    Dim strReturn As String = DownloadString(strUrl, True)
    Return strReturn
  End Function

  Private Function HighlightDisabled(query As String) As String
    ' A match-all query has nothing to highlight.
    If query = "*" Then
      Return "&hl=off"
    End If
    Return String.Empty
  End Function

  Private Function GetFilterQueries(categoryKey As Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey) As String
    ' Each part is a complete fq parameter or empty; an empty part still leaves its separating
    ' ampersand.
    Return GetCategoryFilterQuery(categoryKey) & "&" &
        GetLimitBySiteFilterQuery() & "&" &
        GetLimitByMenuAndActionFilterQuery()
  End Function

  Private Function GetLimitBySiteFilterQuery() As String
    ' System administrators and users not limited by site get no site filter.
    If Not m_UserPrivs.IsSystemAdministrator AndAlso m_UserPrivs.IsLimitedBySite Then
      ' Matches documents with no site value at all, so records not tied to a site stay visible.
      Dim strBase As String = "(*:* -" & Utilities.Solr.SolrConstants.Fn(Utilities.Solr.SolrConstants.Fields.SiteGUID) & ":[* TO *])"
      If m_UserPrivs.CoreUser.SiteAssoc IsNot Nothing AndAlso m_UserPrivs.CoreUser.SiteAssoc.Count > 0 Then
        ' Example: with sites A and B the filter becomes (*:* -site:[* TO *]) OR site:(A OR B),
        ' where site is the site field.
        strBase &= " OR " &
                   Utilities.Solr.SolrConstants.Fn(Utilities.Solr.SolrConstants.Fields.SiteGUID) &
                   ":(" &
                   m_UserPrivs.CoreUser.SiteAssoc.Select(Function(x As Guid) x.ToString()).Aggregate(Function(x, y) x & " OR " & y) &
                   ")"
      End If
      Return "fq=" & GetEncodedString(strBase)
    End If
    Return String.Empty
  End Function

  Private Function GetCategoryFilterQuery(categoryKey As Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey) As String
    ' Internal keys add no category filter, so the search spans every category the other filters
    ' allow.
    If Utilities.GlobalSearch.SearchCategoryDefinition.IsInternalCategoryKey(categoryKey) Then
      Return String.Empty
    End If

    If Not CategoryHelper.IsAllowed(categoryKey, Me.m_UserPrivs) Then
      ' A disallowed category makes the request fail instead of being filtered out.
      Throw New ApplicationException("The user is not allowed to search on the category: " & CInt(categoryKey))
    End If

    ' Tagged ctgry so the facet in GetSearchResults can exclude this filter; the key is quoted so
    ' it matches as a phrase.
    Return "fq=" &
           "{!tag=ctgry}" &
           GetEncodedString(
             String.Concat(
               Utilities.Solr.SolrConstants.Fn(Utilities.Solr.SolrConstants.Fields.SolrCategory),
               ":(""",
               Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(categoryKey),
               """)"
               ))
  End Function

  Private Function GetLimitByMenuAndActionFilterQuery() As String
    Dim allowedCategories As String = Nothing
    ' Walks every value of the category key enum, skips internal keys, and ORs together the quoted
    ' keys the user may see; two allowed keys give the first quoted key OR the second quoted key.
    For Each dbCategory As Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey In [Enum].GetValues(GetType(Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey))
      If Utilities.GlobalSearch.SearchCategoryDefinition.IsInternalCategoryKey(dbCategory) Then
        Continue For
      End If

      If CategoryHelper.IsAllowed(dbCategory, Me.m_UserPrivs) Then
        If allowedCategories Is Nothing Then
          allowedCategories = """" & Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(dbCategory) & """"
        Else
          allowedCategories &= " OR """ & Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(dbCategory) & """"
        End If
      End If
    Next

    ' Without any allowed category no filter can be built, so the search is refused.
    If allowedCategories Is Nothing Then
      Throw New ApplicationException("The user is not allowed to search on any category.")
    End If

    Return "fq=" &
           GetEncodedString(
         String.Concat(
            Utilities.Solr.SolrConstants.Fn(Utilities.Solr.SolrConstants.Fields.SolrCategory),
            ":(",
            allowedCategories,
            ")"))
  End Function


  Public Shared Sub PerformFullImport(throwErrors As Boolean)
    If UseInternalImporter Then
      PerformInternalFullImport(throwErrors)
    Else
      PerformSolrFullImport()
    End If
  End Sub

  ''' <summary>
  ''' With the internal importer, only the listed entities are imported (all when Nothing) and
  ''' deletions run when isPerformDelete is True; the other path ignores both arguments.
  ''' </summary>
  Public Shared Sub PerformIncrementalFullImport(throwErrors As Boolean, Optional affectedEntities As IEnumerable(Of Utilities.Solr.SolrConstants.Entity) = Nothing, Optional isPerformDelete As Boolean = True)
    If UseInternalImporter Then
      PerformInternalIncrementalFullImport(throwErrors, affectedEntities, isPerformDelete)
    Else
      PerformSolrIncrementalFullImport(Nothing, True)
    End If
  End Sub

  ''' <summary>
  ''' Reindexes only the given entities, either internally or through a delta import.
  ''' </summary>
  Public Shared Sub RebuildEntity(throwErrors As Boolean, ParamArray entities() As Utilities.Solr.SolrConstants.Entity)
    If UseInternalImporter Then
      PerformInternalRebuildEntity(throwErrors, entities)
    Else
      PerformSolrDeltaImport(True, entities)
    End If
  End Sub

  Private Shared Sub PerformInternalFullImport(throwErrors As Boolean)
    'delete all documents
    DeleteAllEntities(False, False, True)

    PerformInternalFullAndIncrementalImport(throwErrors, True)
  End Sub

  Private Shared Sub PerformInternalIncrementalFullImport(throwErrors As Boolean, Optional affectedEntities As IEnumerable(Of Utilities.Solr.SolrConstants.Entity) = Nothing, Optional isPerformDelete As Boolean = True)
    If isPerformDelete Then
      ' Removes documents for records reported as deleted since LastIndexTime, before changed
      ' records are re-added without the clean flag.
      DeleteByGuid(throwErrors, True, True)
    End If

    PerformInternalFullAndIncrementalImport(throwErrors, False, affectedEntities)
  End Sub

  ''' <summary>
  ''' Runs each entity's configured query in turn and uploads the resulting records, with
  ''' dihRequestClean and LastIndexTime substituted into the queries. LastIndexTime moves to the
  ''' current UTC time only after every entity has been processed.
  ''' </summary>
  Private Shared Sub PerformInternalFullAndIncrementalImport(throwErrors As Boolean, dihRequestClean As Boolean, Optional entities As IEnumerable(Of Utilities.Solr.SolrConstants.Entity) = Nothing)
    Dim solrQuery As New CoreBase.GlobalSearch.SolrImportQuery

    If entities Is Nothing Then
      ' No list means every entity, which includes menu, action and view, so a full import also
      ' indexes those.
      entities = [Enum].GetValues(GetType(Utilities.Solr.SolrConstants.Entity))
    End If

    Dim solrRecColn As New Utilities.GlobalSearch.SolrRecordCollection With {.Records = New List(Of Utilities.GlobalSearch.SolrRecord)}

    'Hotfix 4.0.13.12207: Use Action/Menu/View Index only when no specific entities are passed as argument (i.e. during a Full Index).
    Dim isIndexMenuActionView As Boolean = entities.Any(Function(x) (x = Utilities.Solr.SolrConstants.Entity.menu _
                                                                      OrElse x = Utilities.Solr.SolrConstants.Entity.action _
                                                                      OrElse x = Utilities.Solr.SolrConstants.Entity.view))
    Dim count As Integer = entities.Count - 1
    For index As Integer = 0 To count
      Dim entity As CoreBase.GlobalSearch.SolrConfigEntity = Nothing
      If solrQuery.DictEntity.TryGetValue(entities(index), entity) Then
        If entity.Name <> 0 Then
          ' Only the last entity commits, and only when the menu/action/view step will not commit
          ' afterwards. solrRecColn is passed ByRef, so after each batch upload the caller holds
          ' the fresh collection with the records not yet uploaded, which carry over to the next
          ' entity.
          ProcessAddEntity(throwErrors, entity, solrRecColn, dihRequestClean, LastIndexTime, index = entities.Count - 1 AndAlso Not isIndexMenuActionView)
        End If
      End If

    Next

    If (isIndexMenuActionView) Then
      ' Uploads the leftover records together with the precomputed ones.
      IndexMenuActionView(solrRecColn, throwErrors)
    End If

    LastIndexTime = DateTime.UtcNow
  End Sub

  ''' <summary>
  ''' Hotfix 4.0.13.12207: Index Action/Menu/View data (which have been precomputed and stored in ObjectStorage) to the Index.
  ''' </summary>
  Private Shared Sub IndexMenuActionView(solrRecColn As Utilities.GlobalSearch.SolrRecordCollection, throwErrors As Boolean)
    Dim solrRecList As List(Of Utilities.GlobalSearch.SolrRecord)
    ' If nothing is stored under the key, only the leftover records are uploaded.
    If Framework.Storage.ObjectStorage.TryGetValue(Framework.Storage.ObjectStorage.Keys.IndexMenuActionView, solrRecList) Then
      solrRecColn.Records.AddRange(solrRecList)
    End If
    ' Commits and optimizes, making this the final upload of the import.
    UpdateRecords(solrRecColn, throwErrors, True, True)
  End Sub

  Private Shared Sub PerformInternalRebuildEntity(throwErrors As Boolean, entities As IEnumerable(Of Utilities.Solr.SolrConstants.Entity))
    ' Deletes only the given entities' documents, then re-imports them with the clean flag set.
    DeleteEntity(throwErrors, entities, False, False)

    PerformInternalFullAndIncrementalImport(throwErrors, True, entities)
  End Sub

  ''' <summary>
  ''' Top-level records and delete GUIDs are uploaded in batches of this size.
  ''' </summary>
  Private Const MAX_RECORDS_PER_UPLOAD As Integer = 100
  ''' <summary>
  ''' Substituted into entity queries as the last index time; set to the current UTC time after each
  ''' internal import.
  ''' </summary>
  Private Shared LastIndexTime As Date = New Date(1900, 1, 1)

  ''' <param name="parentDoc">when parentDoc is present, subsequent record to be added as children of the parentDoc</param>
  Private Shared Sub ProcessAddEntity(throwErrors As Boolean, entity As CoreBase.GlobalSearch.SolrConfigEntity, ByRef solrRecColn As Utilities.GlobalSearch.SolrRecordCollection, dihRequestClean As Boolean, lastIndexDate As Date, commitAndOptimize As Boolean, Optional dictReader As Dictionary(Of String, Data.Common.DbDataReader) = Nothing, Optional parentDoc As Utilities.GlobalSearch.SolrRecord = Nothing)
    If dictReader Is Nothing Then
      ' Maps entity name to its open reader, case-insensitively, so child queries can reference
      ' the parent's current row.
      dictReader = New Dictionary(Of String, Data.Common.DbDataReader)(StringComparer.InvariantCultureIgnoreCase)
    End If

    Dim strQuery As String = GetQuery(entity, dihRequestClean, lastIndexDate, dictReader)

    Using daoCmd As CoreBase.Root.DAOCore.DAODataCommand.SimpleCommand = New CoreBase.Root.DAOCore.DAODataCommand.SimpleCommand(strQuery)
      Using myReader As Data.Common.DbDataReader = daoCmd.ExecuteReader
        If myReader.HasRows Then
          ' The reader stays registered while its rows are read, so children resolve entity.field
          ' references against the current row; it is removed afterwards.
          dictReader.Add(entity.Name.ToString, myReader)
          While myReader.Read
            Dim doc As Utilities.GlobalSearch.SolrRecord
            If parentDoc Is Nothing Then
              ' Checked before adding, so the 101st row triggers the upload of the first 100 and
              ' starts a new collection.
              If solrRecColn.Records.Count >= MAX_RECORDS_PER_UPLOAD Then
                UpdateRecords(solrRecColn, throwErrors)
                solrRecColn = New Utilities.GlobalSearch.SolrRecordCollection With {.Records = New List(Of Utilities.GlobalSearch.SolrRecord)}
              End If
              doc = New Utilities.GlobalSearch.SolrRecord
              solrRecColn.Records.Add(doc)
            Else
              doc = parentDoc
            End If

            For index As Integer = 0 To (myReader.FieldCount - 1)
              Dim value As String = ReaderGetString(myReader, index)
              ' Null, DBNull and blank values add no field.
              If value <> String.Empty Then
                doc.Fields.Add(New Utilities.GlobalSearch.SolrRecordField With {.Name = myReader.GetName(index), .Value = value})
              End If
            Next

            If entity.Children IsNot Nothing Then
              For Each e As CoreBase.GlobalSearch.SolrConfigEntity In entity.Children
                ' Children share dictReader and the parent document; they never touch solrRecColn
                ' and never commit.
                ProcessAddEntity(throwErrors, e, Nothing, dihRequestClean, lastIndexDate, False, dictReader, doc)
              Next
            End If
          End While
          dictReader.Remove(entity.Name.ToString)
        End If
      End Using
    End Using

    ' Uploads whatever remains in the current collection.
    If commitAndOptimize Then
      UpdateRecords(solrRecColn, throwErrors)
    End If
  End Sub

  Private Shared Sub DeleteByGuid(throwErrors As Boolean, commit As Boolean, optimize As Boolean)
    Dim solrQuery As New CoreBase.GlobalSearch.SolrImportQuery
    ' Uses the DeleteEntity configuration with no parent readers, so only the clean flag and last
    ' index time are substituted.
    Dim strQuery As String = GetQuery(solrQuery.DictEntity(Utilities.Solr.SolrConstants.Entity.DeleteEntity), False, LastIndexTime, Nothing)

    Using daoCmd As CoreBase.Root.DAOCore.DAODataCommand.SimpleCommand = New CoreBase.Root.DAOCore.DAODataCommand.SimpleCommand(strQuery)
      Using myReader As Data.Common.DbDataReader = daoCmd.ExecuteReader
        If myReader.HasRows Then
          ' The query must return a column named $deleteDocById holding the GUID of each document
          ' to remove.
          Dim ordinal As Integer = myReader.GetOrdinal("$deleteDocById")
          Dim solrRecColn As New Utilities.GlobalSearch.SolrRecordCollection With {.DeleteByGUID = New List(Of Guid)}
          While myReader.Read
            If solrRecColn.DeleteByGUID.Count >= MAX_RECORDS_PER_UPLOAD Then
              UpdateRecords(solrRecColn, throwErrors, commit, optimize)
              solrRecColn = New Utilities.GlobalSearch.SolrRecordCollection With {.DeleteByGUID = New List(Of Guid)}
            End If
            solrRecColn.DeleteByGUID.Add(myReader.GetGuid(ordinal))
          End While
          ' Uploads the final partial batch.
          UpdateRecords(solrRecColn, throwErrors, commit, optimize)
        End If
      End Using
    End Using
  End Sub

  Private Shared Function GetQuery(entity As CoreBase.GlobalSearch.SolrConfigEntity, dihRequestClean As Boolean, lastIndexDate As Date, Optional dictReader As Dictionary(Of String, Data.Common.DbDataReader) = Nothing) As String
    Dim strQuery As String = entity.Query
    ' The clean flag becomes lowercase true or false, and the last index time is formatted as
    ' yyyy-MM-dd HH:mm:ss; both the dih and dataimporter spellings match, case-insensitively.
    ' These replacements run before the parent-field pass, which would otherwise treat dih or
    ' dataimporter as parent entity names.
    strQuery = Text.RegularExpressions.Regex.Replace(strQuery, String.Format("({0})|({1})", EscapeRegexPatterns("${dih.request.clean}"), EscapeRegexPatterns("${dataimporter.request.clean}")), dihRequestClean.ToString.ToLower, Text.RegularExpressions.RegexOptions.IgnoreCase)
    strQuery = Text.RegularExpressions.Regex.Replace(strQuery, String.Format("({0})|({1})", EscapeRegexPatterns("${dih.last_index_time}"), EscapeRegexPatterns("${dataimporter.last_index_time}")), lastIndexDate.ToString("yyyy-MM-dd HH:mm:ss"), Text.RegularExpressions.RegexOptions.IgnoreCase)

    If dictReader IsNot Nothing Then
      ' Each remaining entity.field token in braces is replaced with that field's trimmed value
      ' from the parent's current row. The first group is greedy, so a token naming a.b.c looks up
      ' field c of entity a.b.
      For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(strQuery, "\$\{([^}]+)\.([^}]+)\}")
        Dim parentEntity As String = m.Groups(1).Value
        Dim fieldName As String = m.Groups(2).Value
        Dim fieldExpr As String = m.Groups(0).Value
        Dim myReader As Data.Common.DbDataReader = Nothing
        If dictReader.TryGetValue(parentEntity, myReader) Then
          Dim fieldOrdinal As Integer = myReader.GetOrdinal(fieldName)
          If fieldOrdinal >= 0 Then
            strQuery = strQuery.Replace(fieldExpr, ReaderGetString(myReader, fieldOrdinal))
          Else
            Throw New System.Exception(String.Format("Invalid field reference '{0}' for the entity '{1}'", fieldExpr, entity.Name))
          End If
        Else
          ' An unknown parent name fails the import rather than leaving the token in the SQL.
          Throw New System.Exception(String.Format("Invalid parent entity reference '{0}' for the entity '{1}'", parentEntity, entity.Name))
        End If

      Next
    End If

    Return strQuery
  End Function

  Private Shared Function EscapeRegexPatterns(s As String) As String
    ' Backslash-escapes braces, dollar signs and dots, with $0 standing for the whole match, so
    ' the placeholder text is matched literally.
    Return Text.RegularExpressions.Regex.Replace(s, "[\{\}\$\.]", "\$0")
  End Function

  ''' <summary>
  ''' Normalizes a column value to text: null and DBNull give an empty string, and anything else is
  ''' trimmed.
  ''' </summary>
  Private Shared Function ReaderGetString(rdr As Data.Common.DbDataReader, ordinal As Integer) As String
    Dim val As Object = rdr.GetValue(ordinal)
    If val Is Nothing OrElse val Is DBNull.Value Then
      Return String.Empty
    End If
    Return val.ToString.Trim
  End Function

  Private Shared Sub InitSolrMirrorURLs()
    ' Refreshes the shared mirror list whenever object storage reports an update, then loads it
    ' once now.
    AddHandler Unique.Framework.Storage.ObjectStorage.ObjectUpdated, AddressOf SetSolrMirrorURLs
    SetSolrMirrorURLs()
  End Sub

  Private Shared Sub SetSolrMirrorURLs()
    Dim keySolrMirrors As Framework.Storage.ObjectStorage.Keys = Framework.Storage.ObjectStorage.Keys.SolrMirrorURLs
    ' Reads the stored mirror list into the base class's MirrorURLs.
    Framework.Storage.ObjectStorage.TryGetValue(keySolrMirrors, CoreBase.GlobalSearch.SolrUtility.MirrorURLs)
  End Sub
End Class
