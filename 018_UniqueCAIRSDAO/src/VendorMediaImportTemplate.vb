''' <summary>
''' Handles vendor media import templates: the standard list of enabled templates, a list of
''' disabled ones, a per-vendor drop-down, switching a template's Disabled flag, copying a template
''' and counting active calls. ManageCustomActionKey routes each custom action key to one private
''' method and passes unknown keys to the base class. The methods read their inputs from the model
''' state's HashTable and write their results back into it. All of them take table and column names
''' from the schTemplate instance.
''' </summary>
Public Class VendorMediaImportTemplate

   Inherits DAOBase

   Private Shared m_actionClass As Common.Actions.VendorMediaImportTemplate
   ''' <summary>
   ''' One schema instance per DAO object, used only to produce table and column names.
   ''' </summary>
   Dim schTemplate As New Common.Schema.VendorMediaImportTemplate

   Public Sub New()
      MyBase.New(Settings())
   End Sub

   Private Shared Function Settings() As DAOBase.DAOBaseHelper

      m_actionClass = New Common.Actions.VendorMediaImportTemplate
      Settings = New DAOBase.DAOBaseHelper(m_actionClass, "Vendor Media Import Template")
      ' The parent GUID column comes from the action class's display list rather than from a fixed
      ' schema field.
      Settings.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
      Settings.SourceSchema = New Common.Schema.VendorMediaImportTemplate
      Settings.Displays.InsertUpdate = "VendorMediaImportTemplate.InsertUpdate"
      Settings.Displays.ListClass = m_actionClass.DisplayList

   End Function

   Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)

      Select Case p_modelState.ActionKey
      Case "VendorMediaImportTemplate.LIST.ListTemplateByVendor"
            Do_ListTemplateByVendorDropDown(p_modelState)
            Exit Select

         Case "VendorMediaImportTemplate.UPDATE.EnableDisableTheTemplate"
            EnableDisableTheTemplate(p_modelState)
            Exit Select

         Case "VendorMediaImportTemplate.LIST.ListTemplateDisabled"
            Do_ListTemplateDisabled(p_modelState)
            Exit Select

         Case "VendorMediaImportTemplate.INSERT.Copy"
            CopyTemplate(p_modelState)
            Exit Select

         Case "VendorMediaImportTemplate.LIST.CountActiveCalls"
            ListCountActiveCalls(p_modelState)
            Exit Select

         Case Else
            MyBase.ManageCustomActionKey(p_modelState)
      End Select

   End Sub

   Private Sub CopyTemplate(p_modelState As Utilities.ModelState)

      ' The copy is done entirely by VMITemplateManager, which receives the model state unchanged.
      Common.Helpers.DAOCore.VendorMediaImport.Template.VMITemplateManager.Copy(p_modelState)

   End Sub

#Region "Manage Call Count Active"

   Private Sub ListCountActiveCalls(p_modelState As Utilities.ModelState)
      Dim p_FromDate As Date
      Dim p_FromDateObject As Object = p_modelState.HashTable.Item("FromDate")
      ' A missing key gives Nothing, and CType turns Nothing into Date's default value rather than
      ' throwing, so an absent FromDate or ToDate silently becomes that default.
      p_FromDate = CType(p_FromDateObject, Date)

      Dim p_ToDate As Date
      Dim p_ToDateObject As Object = p_modelState.HashTable.Item("ToDate")
      p_ToDate = CType(p_ToDateObject, Date)

      Dim iSiteCollection As Collections.Generic.List(Of Guid)
      Dim iSiteCollectionObject As Object = p_modelState.HashTable.Item("Site Collection")
      ' DirectCast accepts only a List(Of Guid) or Nothing; any other stored type throws
      ' InvalidCastException.
      iSiteCollection = DirectCast(iSiteCollectionObject, Collections.Generic.List(Of Guid))


      Dim iSwitchCollection As Collections.Generic.List(Of Guid)
      Dim iswitchCollectionObject As Object = p_modelState.HashTable.Item("Switch Collection")
      iSwitchCollection = DirectCast(iswitchCollectionObject, Collections.Generic.List(Of Guid))

      Dim iCalltypeCollection As Collections.Generic.List(Of Guid)
      Dim iCallTypeCollectionObject As Object = p_modelState.HashTable.Item("Call Type Collection")
      iCalltypeCollection = DirectCast(iCallTypeCollectionObject, Collections.Generic.List(Of Guid))


      Dim iActiveCallCounts As Common.Helpers.DAOCore.VendorMediaImport.VendorInvoice.VendorInvoiceActiveCalls.ActiveCallCounts


      iActiveCallCounts = Common.Helpers.DAOCore.VendorMediaImport.VendorInvoice.VendorInvoiceActiveCalls.ListCountActiveCalls(p_FromDate, p_ToDate, iSiteCollection, iSwitchCollection, iCalltypeCollection)


      ' Results go back under "Count" and "Total Minutes", taken from the helper's RecCount and
      ' TotalDuration.
      p_modelState.HashTable("Count") = iActiveCallCounts.RecCount
      p_modelState.HashTable("Total Minutes") = iActiveCallCounts.TotalDuration


   End Sub

#End Region
   Private Sub Do_ListTemplateByVendorDropDown(p_modelState As Utilities.ModelState)

      Dim fDt As New DAOHelper(Nothing, Nothing, Nothing)
      Dim fCmdDt As New DAOHelper.DAOCommandBuilder(fDt)
      Dim fcomm As Data.Common.DbCommand

      Dim p_GUID As Guid
      Dim p_Name As String = String.Empty

      If p_modelState.HashTable.Contains("GUID") Then
         p_GUID = Unique.Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))
      Else
         ' A vendor GUID is required; Name is optional and only decides the name of the result
         ' table.
         Throw New Exception("No Vendor GUID")
      End If

      If p_modelState.HashTable.Contains("Name") Then
         p_Name = CType(p_modelState.HashTable.Item("Name"), String)
      End If

      ' SELECT GUID, NAME FROM table WHERE fk_Vendor_GUID = @GUID AND not disabled

      fCmdDt.AddRawSQLText("SELECT ")

      fCmdDt.AddRawSQLText(schTemplate.Fn(schTemplate.Fields.GUID, True))
      fCmdDt.AddRawSQLText(" AS ")
      fCmdDt.AddRawSQLText("ValueKEY")

      fCmdDt.AddCommaToSQLText()

      fCmdDt.AddRawSQLText(schTemplate.Fn(schTemplate.Fields.Template_Name, True))
      fCmdDt.AddRawSQLText(" AS ")
      fCmdDt.AddRawSQLText("DataVALUE")

      fCmdDt.AddRawSQLText(" FROM ")
      fCmdDt.AddRawSQLText(schTemplate.TableName)

      fCmdDt.AddRawSQLText(" WHERE ")
      fCmdDt.AddSQLExpression(schTemplate.Fn(schTemplate.Fields.VendorGUID, True), "=", p_GUID, DbType.Guid)
      fCmdDt.AddAndClause()
      ' A template counts as enabled when Disabled is NULL or False. The parentheses keep the OR
      ' inside the vendor condition; without them, the Disabled = False test would match templates
      ' of every vendor.
      fCmdDt.AddRawSQLText(" ( ")
      fCmdDt.AddSQLExpression(schTemplate.Fn(schTemplate.Fields.Disabled, True), " IS ", DBNull.Value, DbType.Boolean)
      fCmdDt.AddOrClause()
      fCmdDt.AddSQLExpression(schTemplate.Fn(schTemplate.Fields.Disabled, True), "=", False, DbType.Boolean)
      fCmdDt.AddRawSQLText(" ) ")

      fcomm = fCmdDt.BuildDbCommand(True)
      fcomm.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
      Dim fDs As DataSet = fDt.DB.ExecuteDataSet(fcomm)

      ' Callers find the result by table name: with no Name it is the template table's name,
      ' otherwise the name that DropDownTableName derives from Name. The columns are aliased
      ' ValueKEY and DataVALUE for the drop-down.
      If p_Name = String.Empty Then
         fDs.Tables(0).TableName = schTemplate.TableName
      Else
         fDs.Tables(0).TableName = Common.Display.Properties.DropDownTableName(p_Name)
      End If

      p_modelState.HashTable("DataSet") = fDs

   End Sub


   Private Sub EnableDisableTheTemplate(p_modelState As Utilities.ModelState)

      Dim p_Guid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))

      ' IsValid is written unchanged into the Disabled column, so True disables the template and
      ' hides it from DoList and the drop-down, while False enables it; a missing IsValid becomes
      ' False through CType.
      Dim p_IsValid As Boolean = CType(p_modelState.HashTable.Item("IsValid"), Boolean)

      Dim fdbHelper As New DAOHelper(Nothing, Nothing, Nothing)

      Dim strGUID As String = schTemplate.Fn(schTemplate.Fields.GUID, False)
      Dim strVALUE As String = schTemplate.Fn(schTemplate.Fields.Disabled, False)

      Dim cmd As New DAOHelper.DAOCommandBuilder(fdbHelper)

      cmd.AddRawSQLText("Update " & schTemplate.TableName)
      cmd.AddRawSQLText(" SET ")
      cmd.AddSQLExpression(strVALUE, "=", p_IsValid, DbType.Boolean)
      cmd.AddRawSQLText(" WHERE ")
      cmd.AddSQLExpression(strGUID, "=", p_Guid, DbType.Guid)
      ' Only the row with the given GUID changes; an unknown GUID updates nothing and raises no
      ' error.
      fdbHelper.DB.ExecuteNonQuery(cmd.BuildDbCommand(True))


   End Sub

   Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)

      Dim strBool_Disabled As String = schTemplate.Fn(schTemplate.Fields.Disabled, False)
      Dim strNAME As String = schTemplate.Fn(schTemplate.Fields.Template_Name, False)

      ' The outer AND group holds the NULL-or-False group and, when one is returned, the
      ' client-code group, so a template must satisfy both to appear.
      Dim mainGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

      ' NOT BOOL_DISABLED
      Dim fItems_BoolColumn As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)

      Dim srch_Bool_IsNotSet As New Utilities.Search.Item(strBool_Disabled, " IS ", DBNull.Value, DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None)
      Dim srch_Bool_IsFalse As New Utilities.Search.Item(strBool_Disabled, "=", False, DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None)

      fItems_BoolColumn.Items.Add(srch_Bool_IsNotSet)
      fItems_BoolColumn.Items.Add(srch_Bool_IsFalse)
      mainGroup.AddGroupToSearch(fItems_BoolColumn)

      Dim clientGroup As Utilities.Search.Group = DoList_GetClientCodeSearchGroup(p_modelState)
      If Not clientGroup Is Nothing Then mainGroup.AddGroupToSearch(clientGroup)
      ' DoList and the disabled list store the same display key, so saved-search handling treats
      ' them as one list.
      Dim listKey As String = "VendorMediaImportTemplate.List"

      Dim fDs As DataSet = DoList_WithSearch(p_modelState, mainGroup, listKey, " ORDER BY " & strNAME, Nothing)

      p_modelState.HashTable("DataSet") = fDs
      p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave") = listKey

      ' Runs after the DataSet and display key are already in the model state.
      ManageSavedSearches(p_modelState)

   End Sub

   Private Sub Do_ListTemplateDisabled(p_modelState As Utilities.ModelState)

      Dim strBool_Disabled As String = schTemplate.Fn(schTemplate.Fields.Disabled, False)
      Dim strNAME As String = schTemplate.Fn(schTemplate.Fields.Template_Name, False)
      ' Only rows whose Disabled is exactly True match; rows with NULL count as enabled and appear
      ' in DoList instead.
      Dim srch_FldVal As New Utilities.Search.Item(strBool_Disabled, "=", True, DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None)

      ' SEARCH for Disabled = TRUE

      Dim mainGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
      mainGroup.Items.Add(srch_FldVal)

      Dim clientGroup As Utilities.Search.Group = DoList_GetClientCodeSearchGroup(p_modelState)
      If Not clientGroup Is Nothing Then mainGroup.AddGroupToSearch(clientGroup)

      Dim listKey As String = "VendorMediaImportTemplate.List"
      Dim fds As DataSet = DoList_WithSearch(p_modelState, mainGroup, listKey, " ORDER BY " & strNAME, Nothing)
      p_modelState.HashTable("DataSet") = fds
      p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave") = listKey
      ManageSavedSearches(p_modelState)

   End Sub

End Class
