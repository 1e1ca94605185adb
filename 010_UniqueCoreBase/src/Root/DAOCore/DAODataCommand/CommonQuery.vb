Imports Unique.CoreBase.DTO

Namespace Root.DAOCore.DAODataCommand

  ''' <summary>
  ''' Several common routines to access data for a specific database table based on the specified DTOType.
  ''' This is the base functionality for all types of database tables
  ''' The methods in this object will perform Data Access Operations (DAO) against the Unique Coresystem database
  ''' See the InstanceTableQuery, or CommonTableQuery classes for additional functionality when working with a specific named database table.
  ''' </summary>
  Public Class CommonQuery(Of DTOType As {IDTOBase, New})

    '''<summary>Creates a new DTO.</summary>
    Public Shared Function NullDTO() As DTOType
      ' Returns Nothing, not an instance. Callers that need an object use NewDTO.
      Return Nothing
    End Function

    ''' <summary>Creates a new empty DTO of the specified and defaults all types</summary>
    Public Shared Function NewDTO() As DTOType
      ' Calls the parameterless constructor that the New constraint on DTOType guarantees.
      Return New DTOType
    End Function

#Region " Object is retrieved "

#Region " SingleObject is retrieved "

    ''' <summary>
    ''' Loads a DTO using the provide DTO's primary key GUID and returns the results.
    ''' Force is used because this is a primary key, we want to throw the exception so that the client application knows that it was not found.
    ''' </summary>
    ''' <param name="searchGuid">The CoreSystem GUID value as a System.Guid (not a string representation of a GUID) used to match data.</param>
    ''' <returns>Returns the newly populated DTOType object.</returns>
    ''' <remarks>
    ''' Remember GUIDs are NOT localized text types, so no encoding or decoding of strings is required
    ''' When working with GUIDs set them to .NewGuid for inserts or no value is inserted into the database
    ''' </remarks>
    Public Shared Function [Single](searchGuid As System.Guid) As DTOType
      ' Primary-key lookup through the force load. TrySingle is the counterpart for IDs that may
      ' not exist.
      Return StandardLoadSingle(Of DTOType).DoForceLoad(searchGuid)
    End Function

    ''' <summary>
    ''' Loads a DTO using the provide DTO and returns the results.
    ''' Force is because this search is referencing a related GUID for a parent object such as a party
    ''' </summary>
    ''' <param name="searchGuid">The CoreSystem GUID value as a System.Guid (not a string representation of a GUID) used to match data.</param>
    ''' <param name="nameOfGuidField">The name of the database column that represents the GUID Foreign Key</param>
    ''' <returns>Returns the newly populated DTOType object. Nothing is return if no match is found.</returns>
    Public Shared Function [Single](searchGuid As System.Guid, nameOfGuidField As String) As DTOType
      ' Only the first match on the related key is kept. nameOfGuidField is a column name, not a
      ' value.
      Return StandardLoadByRelatedGuid(Of DTOType).DoForceLoadFirst(searchGuid, nameOfGuidField)
    End Function

    ''' <summary>
    ''' Loads a DTO and returns the results
    ''' </summary>
    ''' <param name="searchString">The string value used to match data.</param>
    ''' <param name="nameOfStringField">The name of the database column that represents the searchString value. </param>
    ''' <returns>Returns the newly populated DTOType object or throws execptions depending on the grid usage.</returns>
    ''' <remarks> 
    ''' This is commonly used to search against unique text fields such as an external ID or other code
    ''' </remarks>
    Public Shared Function [Single](searchString As String, nameOfStringField As String) As DTOType
      ' The Return inside Using still disposes the command, after ForceLoadFirst has produced its
      ' result.
      Using cmd As New StandardLoadByRelatedString(Of DTOType)
        cmd.SearchStringFieldName = nameOfStringField
        Return cmd.ForceLoadFirst(searchString) 'Dont do a GET GuID, UNLESS ITS DONE INSIDE THE DAO
      End Using
    End Function
#End Region

#Region " Nullable Single"

    ''' <summary>
    ''' TrySingle(Guild) searches for a single DTO based on the ID field of the associated DTO only.
    ''' Try is the mixed load that sometimes errors and other times doesn't.
    ''' The TryLoad allows you to bypass the validation test if no object loaded for certain operations.
    ''' If not found, nothing is returned and no exception is thrown.
    ''' Use this to test is a specific ID knowing it may not exist resulting in nothing being returned
    ''' </summary>
    Public Shared Function TrySingle(searchGuid As System.Guid?) As DTOType
      ' A Nothing ID returns Nothing without building a command or touching the database.
      If searchGuid Is Nothing Then
        Return Nothing
      Else
        Return StandardLoadSingle(Of DTOType).DoTryLoad(searchGuid.Value)
      End If
    End Function

    '''<summary>Loads the single, first object based on a related Guid field.</summary>
    Public Shared Function TrySingle(searchGuid As System.Guid, nameOfGuidField As String) As DTOType
      Return StandardLoadByRelatedGuid(Of DTOType).DoTryLoadFirst(searchGuid, nameOfGuidField)
    End Function

    '''<summary>Loads the single, first object by searching a field containing a string</summary>
    Public Shared Function TrySingle(ByVal searchString As String, nameOfStringField As String) As DTOType
      Using cmd As New StandardLoadByRelatedString(Of DTOType)
        cmd.SearchStringFieldName = nameOfStringField
        Return cmd.TryLoadFirst(searchString)
      End Using
    End Function

    '''<summary>Loads the first object that matches the 'equals' (=) criteria given by</summary>
    Public Shared Function TrySingle(searchGroup As Utilities.Search.Group) As DTOType
      ' NewWithLists gives an empty sort list, so nothing here decides which matching row counts
      ' as first.
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      queryInfo.SearchGroup = searchGroup
      Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
        Using readManager As LoadByCriteriaReadManager(Of DTOType) = cmd.LoadReadManager()
          ' The Return leaves on the first row and the remaining rows are never read. Both Using
          ' blocks still dispose the reader and the command.
          While readManager.Read()
            Return readManager.LoadCurrent()
          End While
        End Using
      End Using
      ' Reached only when the reader yields no row.
      Return Nothing
    End Function

#End Region

#Region " List is retrieved "

    '''<summary>
    ''' Returns data from table within this view that matches the GuId within the master table object.  
    ''' This commonly used to find related 'detail' tables such as PartyAddresses for a specific PartyGUID.
    ''' </summary>
    '''<param name="searchGuid">The GUID value to search for and match.</param>
    '''<param name="nameOfGuidField">The name of GUID based DB Column to be searched.</param>
    '''<returns>Returns a generic List of objects matching the criteria or throws an exception if not found.</returns>
    Public Shared Function List(searchGuid As System.Guid, nameOfGuidField As String) As List(Of DTOType)
      Return StandardLoadByRelatedGuid(Of DTOType).DoLoadAll(searchGuid, nameOfGuidField)
    End Function

    '''<summary>
    ''' Returns all data from table within this view that matches the string value within a column of data. 
    ''' This commonly used to find specific values in a string such as an external ID or code
    ''' </summary>
    ''' <param name="searchString">The string value to search for and match data in the DB.</param>
    ''' <param name="nameOfStringField">The name of certain string type column that you want to comparing. </param>
    ''' <returns>Returns a generic List of objects matching the criteria of throws and exception if none are found.</returns>
    Public Shared Function List(searchString As String, nameOfStringField As String) As List(Of DTOType)
      Using cmd As New StandardLoadByRelatedString(Of DTOType)
        cmd.SearchStringFieldName = nameOfStringField
        Return cmd.LoadAll(searchString)
      End Using
    End Function

    ''' <summary>
    ''' Returns all data from table within this view that matches the string value within a column of data.
    ''' This commonly used to find specific values in a string such as an external ID or code.
    ''' Search information is given by the search object
    ''' </summary>
    '''<param name="searchGroup">The parent object that contains group and item objects with related search instructions.</param>
    '''<returns>Returns a generic List of DTOType containing the data or throws an error if no data found.</returns>
    Public Shared Function List(searchGroup As Utilities.Search.Group, Optional useNoLock As Boolean = False) As List(Of DTOType)
      ' An empty group returns an empty list without running a query, rather than every row. Call
      ' List() to load the whole table.
      If Not searchGroup.HasItems Then
        Return New List(Of DTOType)
      Else
        Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
        queryInfo.SearchGroup = searchGroup
        queryInfo.UseNoLock = useNoLock
        Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
          Return cmd.LoadAll()
        End Using
      End If
    End Function

    ''' <summary>
    ''' Returns all data from table within this view sorted by the SortItem order.
    ''' </summary>
    '''<param name="orderByList">Lambda Expression providing the order info for sorting the results.</param>
    '''<returns>Returns a generic List of DTOType containing the data or throws an error if no data found.</returns>
    Public Shared Function List(orderByList As List(Of SortItem)) As List(Of DTOType)
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      ' The search group stays empty, so every row is returned in the order of the given list.
      queryInfo.OrderByDefaultList = orderByList
      Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
        Return cmd.LoadAll()
      End Using
    End Function

    '''<summary>Returns all data for a specified table sorted by a specific sort field.</summary>
    Public Shared Function List(sortField As SortItem) As List(Of DTOType)
      ' Wraps the single sort item so it goes through the list overload.
      Dim listOrder As New List(Of SortItem)
      listOrder.Add(sortField)
      Return List(listOrder)
    End Function

    ''' <summary>
    ''' Returns all data from table within this view loaded with specific query information.
    ''' This includes the search criteria based on a group of items, sort information for the rows, and select fields (columns)
    ''' </summary>
    '''<param name="queryInfo">The query information to use when working with data.</param>
    '''<returns>Returns a generic List of DTOType containing the data or throws an error if no data found.</returns>
    Public Shared Function List(queryInfo As ArgsBaseQueryInfo) As List(Of DTOType)

      ' queryInfo is used as given. One built with New instead of NewWithLists has Nothing sort
      ' and select lists and no search group.
      Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
        Return cmd.LoadAll()
      End Using

    End Function

    ''' <summary>
    ''' Returns all data from a specific table. Used to find ALL of the data from a table.
    ''' If The table has millions of records using the List options as a best practice !!
    ''' Use the Page or similar options for multi-million record use cases.
    ''' </summary>
    '''<param name="useNoLock">Optionally, use the no-lock sql query command that does not lock the table during reads. Generally not used.</param>
    '''<returns>Returns a generic List of DTOType containing the data or throws an error if no data found.</returns>
    Public Shared Function List(Optional useNoLock As Boolean = False) As List(Of DTOType)
      ' With no criteria, every row is loaded into memory in one call. Page loads one page per
      ' call instead.
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      queryInfo.UseNoLock = useNoLock
      Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
        Return cmd.LoadAll()
      End Using
    End Function

    ''' <summary>
    ''' Returns a sub-set page of data from the table based on the page information given.
    ''' Use to process multiple pages with large datasets to avoid SQL timeouts.
    ''' Use the New code if the SQL Timeout error occurs on multiple records.
    ''' </summary>
    '''<param name="pageNumber">The page to retrieve from the multiple page results.</param>
    '''<param name="queryInfo">The query information to use when working with data.</param>
    '''<param name="recordsPerPage">The optional number of records to return per page. Optional.</param>
    Public Shared Function Page(pageNumber As Integer, queryInfo As ArgsBaseQueryInfo, Optional recordsPerPage As Integer? = Nothing) As List(Of DTOType)
      Using cmd As New StandardPagedQuery(Of DTOType)(queryInfo)
        ' This reads as (recordsPerPage Is Nothing) = False. A given size overrides the command's
        ' PageSize, and Nothing keeps it.
        If recordsPerPage Is Nothing = False Then
          cmd.PageSize = recordsPerPage.Value ' Retrieve settings to overwrite if page info is given
        End If
        Return cmd.LoadPagedData(pageNumber)
      End Using

    End Function
#End Region

#End Region 'Quality object is loaded

#Region " Total Record Query "

    '''<summary>
    ''' Total number of records matching a search criteria.
    ''' Useful for paging calculations to determine the total number of pages required for a master-detail grid.
    ''' Use when creating ODATA interface.
    ''' </summary>
    '''<returns>Returns the count of all matching records.</returns>
    Public Shared Function Count(searchGuid As System.Guid, nameOfGuidField As String) As Long
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      ' Builds a single equality item typed DbType.Guid, so the comparison keeps the Guid type
      ' rather than a string form.
      queryInfo.SearchGroup.AddItemToSearch(New Utilities.Search.Item(nameOfGuidField, "=", searchGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
      Return Count(queryInfo)
    End Function

    '''<summary> 
    ''' Total number of records matching a string search criteria.
    ''' Useful for paging calculations to determine the total number of pages required for a master-detail grid.
    ''' </summary>
    '''<returns>Returns the count of all matching records.</returns>
    Public Shared Function Count(searchString As String, nameOfStringField As String) As Long
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      ' Same as the Guid overload but typed DbType.String. The match is equality, not a partial
      ' match.
      queryInfo.SearchGroup.AddItemToSearch(New Utilities.Search.Item(nameOfStringField, "=", searchString, DbType.String, "", Utilities.Search.SimpleSqlFunctionType.None))
      Return Count(queryInfo)
    End Function

    '''<summary>Total number of records matching the given search group criteria.</summary>
    Public Shared Function Count(searchGroup As Utilities.Search.Group) As Long
      ' Uses New rather than NewWithLists, so the sort and select lists stay Nothing and only the
      ' search group is set.
      Dim queryInfo As ArgsBaseQueryInfo = New ArgsBaseQueryInfo()
      queryInfo.SearchGroup = searchGroup
      Return Count(queryInfo)
    End Function

    ''' <summary>
    ''' Total number of records matching the search and sort criteria given by the queryInfo argument.
    ''' Use the Where clause and avoid loading all the related data into memory. 
    ''' </summary>
    '''<param name="queryInfo">The query information to use when working with data.</param>
    '''<returns>Total records matching the given criteria given by the queryInfo argument.</returns>
    Public Shared Function Count(queryInfo As ArgsBaseQueryInfo) As Long
      ' Returns Long, so counts above Integer.MaxValue still fit.
      Using cmd As New StandardTotalQuery(Of DTOType)(queryInfo)
        Return cmd.LoadTotalRecordCount()
      End Using
    End Function

    '''<summary>Returns total number of records for a specific table.</summary>
    Public Shared Function Count() As Long
      ' With no query info, every row of the table is counted.
      Using loadCommand As New StandardTotalQuery(Of DTOType)
        Return loadCommand.LoadTotalRecordCount()
      End Using
    End Function

#End Region 'Retreive Total Record Count

  End Class

  ''' <summary>
  ''' This object is a part of a set of objects that is used to retrieve, list, insert, update, and remove
  ''' data associated with a specific table
  ''' </summary>
  ''' <remarks>This object is meant to be sub-classes and can used directly when working with table data</remarks>
  Public Class CommonTableQuery(Of DTOType As {IDTOBase, New})
    Inherits CommonQuery(Of DTOType)

#Region " New object "

    '''<summary>Insert a new domain object into the repository</summary>
    Public Shared Sub Insert(newDTO As DTOType)
      StandardInsert(Of DTOType).DoInsert(newDTO)
    End Sub

    '''<summary>Insert a new collection of objects into the repository</summary>
    Public Shared Sub Insert(lstDTO As List(Of DTOType))
      ' The whole list goes to one DoInsert call rather than a loop here.
      StandardInsert(Of DTOType).DoInsert(lstDTO)
    End Sub

#End Region 'New object is added

#Region " Changed object "

    '''<summary>Updates an existing object data into the specified database.</summary>
    Public Shared Sub Update(changedDTO As DTOType)
      StandardUpdate(Of DTOType).DoUpdate(changedDTO)
    End Sub

#End Region ' Quality object is changed

#Region " Remove object "

    '''<summary>Deletes the given data from the specified database.</summary>
    Public Shared Sub Delete(deleteDTO As DTOType)
      ' A DTO that is a GUIDField is deleted by its GUID alone. Any other DTO goes whole to
      ' StandardDelete, and so does a Nothing one, because TryCast then yields Nothing.
      Dim gd As GUIDField = TryCast(deleteDTO, GUIDField)
      If gd Is Nothing Then
        Using cmd As New StandardDelete(Of DTOType)
          cmd.Delete(deleteDTO)
        End Using
      Else
        Using cmd As New StandardDeleteSingle(Of DTOType)
          cmd.Delete(gd.GUID)
        End Using
      End If
    End Sub

#End Region ' Quality object is removed

  End Class

  '''<summary>This object retrieves a specific database and returns a client object of DTOType 
  '''based on the rows of information.</summary>
  Public Class InstanceTableQuery(Of DTOType As {IDTOBase, New}, SchemaType As New)

    ''' <summary>
    ''' The New constraint on SchemaType lets each instance build its own schema object, exposed
    ''' read-only through Schema.
    ''' </summary>
    Public Sub New()
      _Schema = New SchemaType
    End Sub

#Region " Load Schema "

    Private _Schema As SchemaType
    '''<summary>This strongly typed field represents the SchemaInfo definition for a specific database table.  
    '''Use this object to help define the query meta-data object reference</summary>
    Public ReadOnly Property Schema As SchemaType
      Get
        Return _Schema
      End Get
    End Property

#End Region 'Load Schema

#Region " Selected object is retrieved "

#Region " SingleObject is retrieved "

    '''<summary>Searches for a single DTO based on the ID field of the associated DTO only.</summary>
    Public Function [Single](searchGuid As System.Guid) As DTOType
      ' Instance versions of the CommonQuery loads. None of the methods shown here read Schema.
      Return StandardLoadSingle(Of DTOType).DoForceLoad(searchGuid)
    End Function

    '''<summary>Loads the single, first object based on a related Guid field.</summary>
    Public Function [Single](searchGuid As System.Guid, nameOfGuidField As String) As DTOType
      Return StandardLoadByRelatedGuid(Of DTOType).DoForceLoadFirst(searchGuid, nameOfGuidField) 'Dont do a GET GuID, UNLESS ITS DONE INSIDE THE DAO
    End Function

#End Region

#Region " Nullable Single"

    ''' <summary>
    ''' TrySingle(Guild) searches for a single DTO based on the ID field of the associated DTO only.
    ''' Try is the mixed load that sometimes errors and other times doesn't.
    ''' The TryLoad allows you to bypass the validation test if no object loaded for certain operations.
    ''' If not found, nothing is returned and no exception is thrown
    ''' </summary>
    Public Function TrySingle(searchGuid As System.Guid?) As DTOType
      If searchGuid Is Nothing Then
        Return Nothing
      Else
        Return StandardLoadSingle(Of DTOType).DoTryLoad(searchGuid.Value)
      End If
    End Function

    '''<summary>Loads the single, first object based on a related Guid field.</summary>
    Public Function TrySingle(searchGuid As System.Guid, nameOfGuidField As String) As DTOType
      Return StandardLoadByRelatedGuid(Of DTOType).DoTryLoadFirst(searchGuid, nameOfGuidField)
    End Function

    '''<summary>Loads the single, first object by searching a field containing a string</summary>
    Public Function TrySingle(searchString As String, nameOfStringField As String) As DTOType
      Using cmd As New StandardLoadByRelatedString(Of DTOType)
        cmd.SearchStringFieldName = nameOfStringField
        Return cmd.TryLoadFirst(searchString)
      End Using
    End Function

#End Region

#Region " List is retrieved "

    '''<summary>Returns all data from table within this view that matches the Guid within the master table. 
    ''' This commonly used to find related 'detail' tables such as PartyAddresses for a specific PartyGUID</summary>
    Public Function List(searchGuid As System.Guid, nameOfGuidField As String) As List(Of DTOType)
      Return StandardLoadByRelatedGuid(Of DTOType).DoLoadAll(searchGuid, nameOfGuidField)
    End Function

    '''<summary>Returns all data from table within this view that matches the string value within a column of data. 
    ''' This commonly used to find specific values in a string such as an external ID or code</summary>
    Public Function List(searchString As String, nameOfStringField As String) As List(Of DTOType)
      Using cmd As New StandardLoadByRelatedString(Of DTOType)
        cmd.SearchStringFieldName = nameOfStringField
        Return cmd.LoadAll(searchString)
      End Using
    End Function

    '''<summary>Returns all data from table within this view that matches the string value within a column of data. 
    ''' This commonly used to find specific values in a string such as an external ID or code</summary>
    Public Function List(searchGroup As Utilities.Search.Group) As List(Of DTOType)
      ' Unlike CommonQuery.List(searchGroup), there is no empty-group check here; the group goes
      ' to the command as given.
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      queryInfo.SearchGroup = searchGroup
      Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
        Return cmd.LoadAll()
      End Using
    End Function

    '''<summary>Returns all data from table within this view that matches the string value within a column of data. 
    ''' This commonly used to find specific values in a string such as an external ID or code</summary>
    Public Function List(searchGroup As Utilities.Search.Group, orderByList As List(Of SortItem)) As List(Of DTOType)
      ' Applies the criteria and the sort order in one query.
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      queryInfo.SearchGroup = searchGroup
      queryInfo.OrderByDefaultList = orderByList
      Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
        Return cmd.LoadAll()
      End Using
    End Function

    '''<summary>
    ''' Returns all data from table within the given defined view and sorted by the given field
    ''' </summary>
    Public Function List(orderByList As List(Of SortItem)) As List(Of DTOType)
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      queryInfo.OrderByDefaultList = orderByList
      Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
        Return cmd.LoadAll()
      End Using
    End Function

    '''<summary>Returns all data for a specific table.</summary>
    Public Function List(queryInfo As ArgsBaseQueryInfo) As List(Of DTOType)

      Using cmd As New StandardLoadByCriteria(Of DTOType)(queryInfo)
        Return cmd.LoadAll()
      End Using

    End Function

    '''<summary>Returns all data for a specific table.</summary>
    Public Function List() As List(Of DTOType)

      ' NewWithLists gives an empty group, so every row is loaded.
      Using cmd As New StandardLoadByCriteria(Of DTOType)(ArgsBaseQueryInfo.NewWithLists())
        Return cmd.LoadAll()
      End Using

    End Function

    ''' <summary>
    ''' Returns a sub-set page of data based on the page information given
    ''' </summary>
    Public Function Page(pageNumber As Integer, queryInfo As ArgsBaseQueryInfo, Optional recordsPerPage As Integer? = Nothing) As List(Of DTOType)
      Using cmd As New StandardPagedQuery(Of DTOType)(queryInfo)
        ' A given size overrides the command's PageSize, and Nothing keeps it.
        If recordsPerPage Is Nothing = False Then
          cmd.PageSize = recordsPerPage.Value 'Retrieve settings to overwrite if page info is given
        End If
        Return cmd.LoadPagedData(pageNumber)
      End Using

    End Function
#End Region

#End Region 'Quality object is loaded

#Region " New object "

    '''<summary>Creates a new DTO.</summary>
    Public Function NullDTO() As DTOType
      ' Returns Nothing, not an instance.
      Return Nothing
    End Function

    ''' <summary>Creates a new empty DTO of the specified and defaults all types</summary>
    Public Function NewDTO() As DTOType
      Return New DTOType
    End Function

    '''<summary>Insert a new domain object into the repository</summary>
    Public Sub Insert(newDTO As DTOType)
      StandardInsert(Of DTOType).DoInsert(newDTO)
    End Sub

#End Region 'New object is added

#Region " Changed object "

    '''<summary>Updates an existing object data into the specified database.</summary>
    Public Sub Update(changedDTO As DTOType)
      StandardUpdate(Of DTOType).DoUpdate(changedDTO)
    End Sub

#End Region ' Quality object is changed

#Region " Remove object "

    '''<summary>Deletes the given data from the specified database.</summary>
    Public Shared Sub Delete(deleteDTO As DTOType)
      ' Delete is Shared here, unlike the rest of this class, so it needs no instance. The GUID
      ' rule is the same as in CommonTableQuery.Delete.
      Dim gd As GUIDField = TryCast(deleteDTO, GUIDField)
      If gd Is Nothing Then
        Using cmd As New StandardDelete(Of DTOType)
          cmd.Delete(deleteDTO)
        End Using
      Else
        Using cmd As New StandardDeleteSingle(Of DTOType)
          cmd.Delete(gd.GUID)
        End Using
      End If
    End Sub

#End Region ' Quality object is removed

  End Class

End Namespace
