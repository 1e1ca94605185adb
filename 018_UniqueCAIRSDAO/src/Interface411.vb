Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Public Class Interface411
  Inherits DAOBase
#Region "CLASS VARIABLES"
  Dim m_Interface411GUID As Guid
  Dim schColMap As New Common.Schema.Interface411_ColumnMapping

  Dim fldGuid As String = schColMap.Fn(Common.Schema.Interface411_ColumnMapping.Fields.GUID, False)
  Dim fld411Guid As String = schColMap.Fn(Common.Schema.Interface411_ColumnMapping.Fields.Interface411GUID, False)
  Dim fldIndex As String = schColMap.Fn(Common.Schema.Interface411_ColumnMapping.Fields.Sort_Index, False)
  Dim fldTName As String = schColMap.Fn(Common.Schema.Interface411_ColumnMapping.Fields.Table_Name, False)
  Dim fldFName As String = schColMap.Fn(Common.Schema.Interface411_ColumnMapping.Fields.Field_Name, False)
  Dim fldCName As String = schColMap.Fn(Common.Schema.Interface411_ColumnMapping.Fields.Custom_Name, False)
#End Region

#Region "Constructor"
  Public Sub New()
    MyBase.New(GetSettings)
  End Sub

  Private Shared Function GetSettings() As DAOBaseHelper
    Dim storedSettings As New DAOBaseHelper(New Common.Actions.Interface411, "Interface 411")
    storedSettings.SourceSchema = New Schema.Interface411
    storedSettings.PrimarySortField = Schema.Interface411.Fields.Template_Name.ToString
    storedSettings.Displays.InsertUpdate = "Interface411.InsertUpdate"
    storedSettings.Displays.List = "Interface411.List"
    Return storedSettings
  End Function
#End Region

#Region "Public"

  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "Interface411.UPDATE.CREATEINTERFACE"
        Do_Interface(p_modelState)
      Case Else
        Throw New UniqueException(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
    End Select
  End Sub

  Private Sub Verify411TemplateData(help411 As Common.Helpers.Export.Interface411)

  End Sub

#End Region

#Region "411 interface creation from services"
  ''' <summary>
  ''' given a user's privilege and site association element, return a collection of 411 interface templates for a validated user
  ''' </summary>
  ''' <param name="p_modelState"></param>
  ''' <param name="p_userPrivs"></param>
  ''' <remarks></remarks>
  Friend Sub Run411InterfaceFromService(p_modelState As Utilities.ModelState, p_userPrivs As Privileges)
    m_UserPrivs = p_userPrivs
    Dim ms As New Utilities.ModelState("Interface411.LIST")
    DoList(ms)
    Dim ds As DataSet = ms.HashTable("DataSet")
    Dim dt As DataTable = ds.Tables(0)
    Dim list411 As New Display.Keys.Interface411.DisplayList
    Dim schema411 As Schema.Interface411 = list411.SchemaRef
    Dim helpList411 As New Helpers.Export.Interface411(schema411, dt)
    'now I have a collection of data rows from the 411 template
    Using processManager As New Common.Helpers.DAOCore.Log.ServiceLogHelper(p_modelState, , True)
      For Each dr As DataRow In dt.Rows
        Unique.Meta.Process.DbPause.CheckPauseOrShutdown()
        helpList411.CurrentRow = dr
        Run411InterfaceFromService_SingleRecord(helpList411, processManager)
      Next
    End Using
  End Sub
  ''' <summary>
  ''' Given a 411 interface templates from adhoc service
  ''' </summary>
  ''' <param name="helpList411"></param>
  ''' <param name="processManager"></param>
  ''' <remarks></remarks>
  Friend Sub Run411InterfaceFromService_SingleRecord(helpList411 As Common.Helpers.Export.Interface411, processManager As Common.Helpers.DAOCore.Log.ServiceLogHelper)
    If Not helpList411.RunOnSchedule Then
      Return
    End If

    processManager.MessagePrefix = "Processing 411 interface template, " & helpList411.TemplateName & " - "
    Dim ms As New Utilities.ModelState("Interface411.SELECT")
    ms.HashTable("GUID") = helpList411.GUID
    DoSelect(ms)
    Dim ds As DataSet = ms.HashTable("DataSet")
    Dim help411 As New Common.Helpers.Export.Interface411(ds)

    If Not help411.SetCurrentRowToFirstRow() Then
      Throw New ApplicationException("Failed to load 411 interface template.")
    End If

    help411.Create411Interface_Prevalidate(True)

    Dim msPrepare As New Utilities.ModelState("Interface411.LIST.LOADSITEASSOC")
    msPrepare.HashTable("GUID") = help411.GUID
    Dim dtSiteAssoc As DataTable = GetTemplate411_SiteAssoc_GUID(help411.GUID)
    ''create col map table
    Dim dtColMap As DataTable = Create_ColMap_From_DataBase(help411.GUID)
    ''create model to create 411 tree
    Dim msGenerateInterface = help411.Create411Interface_CreateModelState(dtSiteAssoc, dtColMap, help411)
    ''create 411 interface and save to file
    Do_Interface(msGenerateInterface)
    help411.Create411Interface_Execute(msGenerateInterface)
    processManager.MessagePrefix = String.Empty
    processManager.UpdateMessage("Completed processing template, " & helpList411.TemplateName, DTO.Table.ServiceManagerLogging.NotificationLevel.None)
  End Sub
  ''' <summary>
  ''' Given a DataTable containing Column Map data for this 411 interface template, 
  ''' create a datatable containing the column map data. 
  ''' 
  ''' This needs to be done so that the table works well with current interface code, that is 
  ''' price by price.
  ''' </summary>
  ''' <param name="interface411Guid">GUID field of the 411 interface template table</param>
  ''' <returns>DataTable containing the column map data needed for interface</returns>
  ''' <remarks></remarks>
  Private Function Create_ColMap_From_DataBase(interface411Guid As Guid) As DataTable
    Dim dtNew As New DataTable("Interface_411_Custom_Table")

    ''use this instead of magic string!
    ''now perform select statement on column map table and get data for the particular interface template
    Dim cs As New Search.Item(Me.fld411Guid, "=", interface411Guid, DbType.Guid, "")
    Dim dr As DataRow
    Dim dtTemp As DataTable = DoSelectWithoutDisplay(Me.schColMap.TableName, cs, True, Nothing, 0, "*", Nothing, False)
    dtNew.Columns.Add(fld411Guid)
    dtNew.Columns.Add(fldIndex, GetType(Integer))
    dtNew.Columns.Add(fldTName)
    dtNew.Columns.Add(fldFName)
    dtNew.Columns.Add(fldCName)

    For Each rowTemp As DataRow In dtTemp.Rows
      dr = dtNew.NewRow
      dr(fld411Guid) = rowTemp(fld411Guid).ToString
      dr(fldIndex) = rowTemp(fldIndex)
      dr(fldTName) = rowTemp(fldTName).ToString
      dr(fldFName) = rowTemp(fldFName).ToString
      dr(fldCName) = rowTemp(fldCName).ToString
      dtNew.Rows.Add(dr)
    Next rowTemp

    ''sort this table by index
    dtNew.DefaultView.Sort = fldIndex
    ''return the results
    Return dtNew.DefaultView.ToTable
  End Function

  Private Function GetTemplate411_SiteAssoc_GUID(Interface411GUID As Guid) As DataTable
    Dim schemaSiteAssoc As New Schema.Interface411SiteAssoc
    Dim fldInterface411Guid As String = schemaSiteAssoc.Fn(Schema.Interface411SiteAssoc.Fields.Interface411GUID, False)
    Dim cs As New Utilities.Search.Item(fldInterface411Guid, "=", Interface411GUID, DbType.Guid, "")
    Return DoSelectWithoutDisplay(schemaSiteAssoc.TableName, cs, True, Nothing, 0, "*", Nothing, False)
  End Function
#End Region


#Region "411 interface creation"

  Private Sub Do_Interface(p_modelState As Utilities.ModelState)
    Dim ds As DataSet = p_modelState.HashTable("DataSet")
    Dim dtColMap As DataTable = ds.Tables("Interface_411_Custom_Table")
    Dim help411 As New Common.Helpers.Export.Interface411(ds)

    If Not help411.SetCurrentRowToFirstRow Then
      Throw New ApplicationException("No template data provided for 411 interface.")
    End If

    Dim viewNumberPlanBySiteAndSwitch = New Schema.View.NumberPlanBySiteAndSwitch
    Dim scheme41SiteAssoc = New Schema.Interface411SiteAssoc
    Dim siteAssoc411TName = scheme41SiteAssoc.TableName
    Dim dt411SiteAssoc As DataTable = ds.Tables(siteAssoc411TName)

    If dt411SiteAssoc Is Nothing OrElse dt411SiteAssoc.Rows.Count = 0 Then
      Throw New ApplicationException("No sites associated for 411 interface.")
    End If

    ''Verify to see if db template is good to go when user generates 411 interface.
    If Me.CheckToSeeIfTemplateValid(help411, dt411SiteAssoc) = False Then
      Return
    End If

    ' At this point I need to verify that the col map matches the template. Basically 
    ' some sanity checking needs to take place here.
    Me.Verify411TemplateData(help411)
    ''If we get to this point, we have a 411 interface setup decent enough that we should be able to ship

    ''collect all data relative to the sites of the template
    Dim all411Data As DataTable = GetIncluded411Data(dt411SiteAssoc, dtColMap, help411)

    ''Put the DataTable containing all data to be put into the 411 interface into the model.
    p_modelState.HashTable("DataTable") = all411Data

  End Sub
  ''' <summary>
  ''' verify that the 411 template can run
  ''' </summary>
  ''' <param name="help411">411 interface template</param>
  ''' <returns>true if 411 template can be used to generate 411 interface. False otherwise</returns>
  ''' <remarks></remarks>
  Private Function CheckToSeeIfTemplateValid(ByVal help411 As Common.Helpers.Export.Interface411, ByVal dtNumberPlanBySiteAndSwitchTemp As DataTable) As Boolean
    Return True
  End Function
  ''' <summary>
  ''' given a table containing 411 site associations, a table of other 411 info for a particular 411 interface template,
  ''' and a 411 interface helper, create the query that will produce all 411 info for this template
  ''' </summary>
  ''' <param name="dt411SiteAssoc">this param contains all of the 411 site associations</param>
  ''' <param name="dtColMap">this param contains a table mapping properties in the database to properties of a home-made 411 interface template</param>
  ''' <param name="InfoType">This property contains some basic info for allowing the user to define how the data is read</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function GetIncluded411Data(ByVal dt411SiteAssoc As DataTable, ByVal dtColMap As DataTable, ByVal InfoType As Common.Helpers.Export.Interface411) As DataTable
    Dim dtDialPlan As DataTable
    Dim bUsePhoneBook As Boolean = InfoType.UsePhoneBook

    Dim hsSiteGUID As HashSet(Of Guid) = GetAssocSiteGUIDCollection(dt411SiteAssoc)
    dtDialPlan = GetTemplate411_DialPlanCommand(hsSiteGUID, dtColMap, bUsePhoneBook)

    Return dtDialPlan
  End Function

  ''' <summary>
  ''' Given a 411 table of Site Assoc Data, 
  ''' create a HashSet of distinct guids containing guids field in column GUID_SITE_GUID
  ''' </summary>
  ''' <param name="dt411SiteAssoc">DataTable containing the distinct guids</param>
  ''' <returns>HashSet containing ONE COPY of each GUID to be used </returns>
  ''' <remarks></remarks>
  Private Function GetAssocSiteGUIDCollection(ByVal dt411SiteAssoc As DataTable) As HashSet(Of Guid)
    Dim schSiteAssoc As New Schema.Interface411SiteAssoc
    Dim guidSite As Guid
    Dim hsSiteGUID As New HashSet(Of Guid)

    For Each rowSiteAssoc As DataRow In dt411SiteAssoc.Rows
      guidSite = Utilities.GuidHelper.ObjectToGuid(rowSiteAssoc(schSiteAssoc.Fn(Schema.Interface411SiteAssoc.Fields.SiteGUID, False)))
      hsSiteGUID.Add(guidSite)
    Next

    Return hsSiteGUID
  End Function
  ''' <summary>
  ''' return a datatable containing all of the data needed for a given 411 template. Cull the collection by filtering on the
  ''' site associations and selected fields
  ''' </summary>
  ''' <param name="hsSiteGuid">HashSet of Unique.Schema.Site Guids associated with this 411 template</param>
  ''' <param name="dtColMap">This is the column map that contains the mapping of friendly names for the columns to be included in
  ''' this 411 template to </param>
  ''' <returns>DataTable containing the data needed for our 411 interface</returns>
  ''' <remarks></remarks>
  Private Function GetTemplate411_DialPlanCommand(ByVal hsSiteGuid As HashSet(Of Guid), ByVal dtColMap As DataTable, ByVal usePhoneBook As Boolean) As DataTable

    ''Now, create a new Data Table containing info needed for the 411 interface
    If usePhoneBook = True Then
      Return Me.AddFieldsToInterface411ListUsePhoneBook(hsSiteGuid, dtColMap)
    Else
      Return Me.AddFieldsToInterface411List(hsSiteGuid, dtColMap)
    End If
  End Function

  ''' <summary>
  ''' Given a Collection of Site guids, add to the Interface411.List display any values that 
  ''' are not already treated by the list view.
  ''' </summary>
  ''' <param name="hsSiteGuid">Hashset containing the selected site GUIDs</param>
  ''' <remarks></remarks>
  Private Function AddFieldsToInterface411List(ByVal hsSiteGuid As HashSet(Of Guid), ByVal dtColMap As DataTable) As DataTable
    ''First, create a new command based off of the list view
    Dim schemaQuery As New QuerySchema
    Dim schema411ByNumber As New Common.Helpers.Utility.Interface411.ByNumberSchema
    Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helper)
    Dim hsTableNames As New HashSet(Of String)
    Dim lstSelectFields As New List(Of DAODataCommand.ISelectField)

    ''I now need to get a list of Fields
    lstSelectFields = Me.Get411InterfaceSelectFieldList(dtColMap, hsTableNames)

    cmdBuilder.AddRawSQLText("SELECT DISTINCT ")
    cmdBuilder.AddRawSQLText(Me.Add411InterfaceSelectFieldList(lstSelectFields))
    cmdBuilder.AddRawSQLText(String.Format(" FROM {0} INNER JOIN 
                         {1} ON {2} = {3} RIGHT OUTER JOIN 
                         [{4}] INNER JOIN 
                         {5} ON {6} = {7} INNER JOIN 
                         {8} ON {9} = {10} INNER JOIN 
                         {11} ON {12} = {13} INNER JOIN 
                         {14} ON {15} = {16} INNER JOIN 
                         {17} ON  {18} = {19} INNER JOIN 
                         {20} ON {21} = {22} INNER JOIN 
                         {23} ON {24} = {25} ON {26} = {27} ",
                                            schemaQuery.CrossConnect.TableOrViewName, ''- FROM 0
                                            schemaQuery.Building.TableOrViewName, ''- 1
                                            schemaQuery.CrossConnect.FnBuildingGUID(True), schemaQuery.Building.FnGUID(True),  '-U=B
                                            schemaQuery.Site.TableOrViewName, ''- 4
                                            schemaQuery.SetMain.TableOrViewName, ''- 5
                                            schemaQuery.Site.FnGUID(True), schemaQuery.SetMain.FnSiteGUID(True),  '-U=SI
                                            schemaQuery.SetButton.TableOrViewName, ''- 8
                                            schemaQuery.SetMain.FnGUID(True), schemaQuery.SetButton.FnSetGUID(True),  '-- U=SE
                                            schemaQuery.DirectoryLine.TableOrViewName, ''-- D
                                            schemaQuery.SetButton.FnGUID(True), schemaQuery.DirectoryLine.FnSetButtonGUID(True), '- U=DT
                                            schemaQuery.NumberPlanListing.TableOrViewName, ''- NL
                                            schemaQuery.DirectoryLine.FnNumberPlanListingGUID(True), schemaQuery.NumberPlanListing.FnGUID(True), '- U = NL
                                            schemaQuery.NumberPlanMain.TableOrViewName, ''NUMBER PLAN MAIN- 12
                                            schemaQuery.NumberPlanListing.FnNumberPlanGUID(True), schemaQuery.NumberPlanMain.FnGUID(True),
                                            schemaQuery.DirectoryLineProperties.TableOrViewName, ''-- W
                                            schemaQuery.DirectoryLine.FnDirLinePropsGUID(True), schemaQuery.DirectoryLineProperties.FnGUID(True),
                                            schemaQuery.Assignment.TableOrViewName, ''A - 16
                                            schemaQuery.SetMain.FnGUID(True), schemaQuery.Assignment.FnSetGUID(True),
                                            schemaQuery.CrossConnect.FnAssignmentGUID(True), schemaQuery.Assignment.FnGUID(True)
                                            ))
    ''COS is the first Left Outer Join
    ''I need two pieces of information here only if the user selected this information to be included in the template.
    If hsTableNames.Contains(schemaQuery.SwitchClassOfService.TableOrViewName) = True Then
      cmdBuilder.AddRawSQLText(String.Format("LEFT OUTER JOIN {0} ON {1} = {2} ",
                                             schemaQuery.SwitchClassOfService.TableOrViewName, ''- COS
                                             schemaQuery.DirectoryLineProperties.FnClassOfServiceGUID(True), schemaQuery.SwitchClassOfService.FnGUID(True)))
    End If

    ''this info is not necessary. It's just what CAIRS has always provided on 411 interface
    If hsTableNames.Contains(schemaQuery.ClassOfServiceName.TableOrViewName) = True Then
      cmdBuilder.AddRawSQLText(String.Format("LEFT OUTER JOIN {0} ON {1} = {2} ",
                                             schemaQuery.ClassOfServiceName.TableOrViewName, '- COS
                                             schemaQuery.DirectoryLineProperties.FnCOSNameGUID(True), schemaQuery.ClassOfServiceName.FnGUID(True)))
    End If

    ''Added on June 27, 2017 when working on Short Code ticket.
    If hsTableNames.Contains(schemaQuery.SubscriberMain.TableOrViewName) = True Then
      cmdBuilder.AddRawSQLText(String.Format("LEFT OUTER JOIN {0} ON {1} = {2} ", ''- - SUBSCR.MAIN
                                             schemaQuery.SubscriberMain.TableOrViewName, ''-  S
                                             schemaQuery.SetMain.FnSubscriberGUID(True), schemaQuery.SubscriberMain.FnGUID(True)))
    End If

    ''Added on July 7, 2017 when working on Short Code ticket.
    If hsTableNames.Contains(schemaQuery.DirectoryLineListings.TableOrViewName) = True OrElse
      hsTableNames.Contains(schema411ByNumber.TnListingSubcriber) = True Then
      cmdBuilder.AddRawSQLText(String.Format("LEFT OUTER JOIN {0} ON {1} = {2} ", ''- - SUBSCR.MAIN
                                             schemaQuery.DirectoryLineListings.TableOrViewName, ''-  S
                                             schemaQuery.DirectoryLine.FnGUID(True), schemaQuery.DirectoryLineListings.FnDirectoryLineGUID(True)))

      cmdBuilder.AddRawSQLText(String.Format("LEFT OUTER JOIN {0} AS {1} ON {2} = {3} ", ''- - SUBSCR.MAIN
                                             schemaQuery.SubscriberMain.TableOrViewName, ''-  S
                                             schema411ByNumber.TnListingSubcriber,
                                             schemaQuery.DirectoryLineListings.FnSubscriberGUID(True), schema411ByNumber.TnListingSubcriber & "." & schemaQuery.SubscriberMain.FnGUID(False)))
    End If

    If hsTableNames.Contains(schemaQuery.Organization.TableOrViewName) = True Then
      cmdBuilder.AddRawSQLText(String.Format("LEFT OUTER JOIN {0} ON {1} = {2} ", ''- - SUBSCR.MAIN
                                             schemaQuery.Organization.TableOrViewName, ''-  S
                                             schemaQuery.SetMain.FnOrganizationGUID(True), schemaQuery.Organization.FnGUID(True)))
    End If


    ''Now, search and filter on all relevent site information
    ''Add the search portion onto the Statement
    Me.Add411InterfaceSearch(cmdBuilder, hsSiteGuid, schemaQuery.Site.FnGUID(True), schemaQuery.Site.TableOrViewName())
    cmdBuilder.AddRawSQLText(" AND (")
    cmdBuilder.AddSQLExpression(schemaQuery.DirectoryLine.FnPublishing(True), "=", CByte(0), DbType.Byte)
    cmdBuilder.AddRawSQLText(")")
    ''Run the executedataset command
    Dim ds As DataSet = helper.DB.ExecuteDataSet(cmdBuilder.BuildDbCommand(True))

    Return ds.Tables(0)
  End Function

  Private Function AddFieldsToInterface411ListUsePhoneBook(hsSiteGuid As HashSet(Of Guid), dtColMap As DataTable) As DataTable
    Dim schQuery As New QuerySchema
    Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helper)

    Dim schColMap = New Schema.Interface411_ColumnMapping
    Dim schPhoneBook = New Schema.View.PhoneBookListingView

    Dim lstFields As New List(Of DAODataCommand.ISelectField)
    lstFields = Me.Get411InterfaceSelectFieldList(dtColMap)
    cmdBuilder.AddRawSQLText("SELECT ")
    cmdBuilder.AddRawSQLText(Me.Add411InterfaceSelectFieldList(lstFields))
    cmdBuilder.AddRawSQLText(String.Format(" FROM {0} ",
                                           schQuery.PhoneBook.TableOrViewName))

    Add411InterfaceSearch(cmdBuilder, hsSiteGuid, schQuery.PhoneBook.FnSiteGUID(True), "")
    cmdBuilder.AddRawSQLText(" AND (")
    cmdBuilder.AddSQLExpression(schQuery.PhoneBook.FnPublishListing(True), "=", True, DbType.Boolean)
    cmdBuilder.AddRawSQLText(")")

    Dim ds As DataSet = helper.DB.ExecuteDataSet(cmdBuilder.BuildDbCommand(True))

    Return ds.Tables(0)
  End Function

  Private Function Get411InterfaceSelectFieldList(dtColMap As DataTable,
                                                  Optional ByRef hsTables As HashSet(Of String) = Nothing) As List(Of DAODataCommand.ISelectField)

    Dim lstFields As New List(Of DAODataCommand.ISelectField)
    Dim hsFields As New HashSet(Of String)

    For Each colMapRow As DataRow In dtColMap.Rows
      Dim tableName As String = colMapRow(Me.fldTName).ToString
      If hsTables IsNot Nothing Then
        hsTables.Add(tableName)
      End If

      Dim strFieldName As String = colMapRow(Me.fldFName).ToString
      If hsFields.Add(LCase(tableName & strFieldName)) = True Then
        lstFields.Add(DAODataCommand.SelectField.CreateWithTable(tableName, strFieldName))
      End If
    Next

    Return lstFields
  End Function

  Private Function Add411InterfaceSelectFieldList(lstFields As List(Of DAODataCommand.ISelectField)) As String
    Dim retVal As String = ""

    For Each fld As DAODataCommand.ISelectField In lstFields
      If retVal = "" Then
        retVal = fld.FieldExpression.ToString
      Else
        retVal &= ", " & fld.FieldExpression.ToString
      End If
    Next

    Return retVal
  End Function

  Private Sub Add411InterfaceSearch(cmdBuilder As DAOHelper.DAOCommandBuilder,
                                    hsSiteGuid As HashSet(Of Guid),
                                    fnFullSiteGuid As String,
                                    Optional tableName As String = "")
    ''Create a search type of OR containing all of our criteria
    Dim siteSearchGroup As New Search.Group(Search.SearchOperator.[OR])
    Dim firstEntry As Boolean = True
    cmdBuilder.AddRawSQLText(" WHERE (")


    For Each objId As Guid In hsSiteGuid
      If firstEntry = True Then
        cmdBuilder.AddRawSQLText($" {fnFullSiteGuid} = '{objId.ToString}'")
        firstEntry = False
      Else
        cmdBuilder.AddRawSQLText($" OR {fnFullSiteGuid} = '{objId.ToString}'")
      End If

    Next

    cmdBuilder.AddRawSQLText(")")
  End Sub
#End Region

#Region "SAVEdelete"
  Private Function SaveInfoToTemplate(ByVal help411 As Common.Helpers.Export.Interface411) As Boolean
    Return (DoUpdateWithoutDisplay(help411.Table, Nothing) > 0)
  End Function
#End Region

#Region "Query schema"
  Private Class QuerySchema
    Public PhoneBook As New DTO.View.PhoneBookListingView.SchemaName
    Public Site As New DTO.Table.Site.SchemaName
    Public Assignment As New DTO.Table.Assignment.SchemaName
    Public CrossConnect As New DTO.Table.CrossConnect.SchemaName
    Public Building As New DTO.Table.Building.SchemaName
    Public SetMain As New DTO.Table.SetMain.SchemaName
    Public SetButton As New DTO.Table.SetButton.SchemaName
    Public DirectoryLine As New DTO.Table.DirectoryLine.SchemaName
    Public DirectoryLineProperties As New DTO.Table.DirectoryLineProperties.SchemaName
    Public NumberPlanListing As New DTO.Table.NumberPlanListing.SchemaName
    Public NumberPlanMain As New DTO.Table.NumberPlanMain.SchemaName
    Public SwitchClassOfService As New DTO.Table.SwitchClassOfService.SchemaName
    Public ClassOfServiceName As New DTO.Table.ClassOfServiceName.SchemaName
    Public SubscriberMain As New DTO.Table.SubscriberMain.SchemaName
    Public DirectoryLineListings As New DTO.Table.DirectoryLineListings.SchemaName
    Public Organization As New DTO.Table.OrgData.SchemaName
  End Class
#End Region
End Class
