''' <summary>
''' Saves the vendor media import project-and-group screen, whose form sends a DataSet shaped like
''' the project group list view. DoInsert takes the first row and creates a project row, then a
''' group row that points at that project and at a template. DoUpdate loads the stored project,
''' compares three values and rewrites them only when one has changed. Each write builds its own SQL
''' through a command builder, with parameters for the values.
''' </summary>
Public Class VendorMediaImportProjectGroupList
   Inherits DAOBase

   Private Shared m_actionClass As Common.Actions.VendorMediaImportProjectGroupList


   Public Sub New()
      MyBase.New(Settings())
   End Sub

   Private Shared Function Settings() As DAOBase.DAOBaseHelper

      m_actionClass = New Common.Actions.VendorMediaImportProjectGroupList
      Settings = New DAOBase.DAOBaseHelper(m_actionClass, "Vendor Media Import Project Group List")
      Settings.SourceSchema = New Common.Schema.View.VendorMediaImportProjectGroupList
      Settings.Displays.InsertUpdate = "VendorMediaImportProjectGroupList.InsertUpdate"
      Settings.Displays.ListClass = m_actionClass.DisplayList

   End Function

#Region " Do Override "

   Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)

      Dim fvmgls As New Common.Schema.View.VendorMediaImportProjectGroupList
      Dim fVendorMediaImportProject As New Common.Schema.VendorMediaImportProject

      ' Update the existing VendorMediaImportProject when its name,
      ' exchange rate or default install date has changed

      ' ====================  Take data FROM FORM PAGE ==============-
      Dim p_vmigDataTable As DataTable = CType(p_modelState.HashTable.Item("DataSet"), DataSet).Tables(0)
      ' Only the first row of the first table is read; an empty table makes Rows.Item(0) throw.
      Dim p_vmigDataRows As DataRow = p_vmigDataTable.Rows.Item(0)

      ' The ProjectGUID column of the form row selects which stored project is compared and
      ' updated.
      Dim p_VMI_Project_GUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_vmigDataRows.Item(fvmgls.Fn(fvmgls.Fields.ProjectGUID, False)))

      ' ====================  Take data FROM DATABASE ===============-
      Dim p_vmi_Project_DataTable As DataTable = DoSelectWithoutDisplay(fVendorMediaImportProject.TableName, New Utilities.Search.Item("GUID", "=", p_VMI_Project_GUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None), True, Nothing, 0, "*", Nothing, False)
      ' The select filters on the project's GUID; if no project matches, Rows(0) throws
      ' IndexOutOfRangeException before any comparison.
      Dim p_vmi_ProjectRow As DataRow = p_vmi_Project_DataTable.Rows(0)

      Dim fOPrjName As String = p_vmi_ProjectRow(fVendorMediaImportProject.Fn(fVendorMediaImportProject.Fields.Import_Name, False)).ToString
      Dim fNPrjName As String = p_vmigDataRows(fvmgls.Fn(fvmgls.Fields.Import_Name, False)).ToString
      Dim fOPrjExchGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_vmi_ProjectRow(fVendorMediaImportProject.Fn(fVendorMediaImportProject.Fields.ExchangeRateGUID, False)))
      Dim fNPrjExchGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_vmigDataRows(fvmgls.Fn(fvmgls.Fields.ExchangeGUID, False)))
      Dim fNPrjDftInstDate As Nullable(Of Date) = Utilities.ConvHelper.TryDate(p_vmigDataRows(fvmgls.Fn(fvmgls.Fields.Default_Install_Date, False)))

      ' The stored date is looked up on the project row by the view schema's Default_Install_Date
      ' column name, so this relies on both the view and the project table using the same column
      ' name.
      Dim fOPrjDftInstDate_From_ProjectTable As Nullable(Of Date) = Utilities.ConvHelper.TryDate(p_vmi_ProjectRow(fvmgls.Fn(fvmgls.Fields.Default_Install_Date, False)))

      ' The empty Then branch means nothing is written when all three values match.
      ' GetValueOrDefault turns a null date into Date.MinValue, so a stored null and a form null
      ' count as equal, while a null against any set date counts as a change. Example: same name
      ' and exchange GUID, stored date null, form date set: the condition is False and the update
      ' runs.
      If fOPrjName = fNPrjName AndAlso fNPrjExchGUID = fOPrjExchGUID AndAlso fNPrjDftInstDate.GetValueOrDefault = fOPrjDftInstDate_From_ProjectTable.GetValueOrDefault Then
      Else
         ' *** UPDATE *******************************************

         Me.DoUpdateVendorMediaImportProject(p_VMI_Project_GUID, fNPrjName, fNPrjExchGUID, fNPrjDftInstDate)

      End If

   End Sub

   ''' <summary>
   ''' Rewrites the name, exchange rate GUID and default install date of one project in a single
   ''' UPDATE, always setting all three even when only one of them changed.
   ''' </summary>
   Private Sub DoUpdateVendorMediaImportProject(ByVal prjGUID As Guid, ByVal newImportName As String, ByVal exchGUID As Guid, ByVal defaultInstallDate As Nullable(Of Date))

      Dim fVendorMediaImportProject As New Common.Schema.VendorMediaImportProject
      Dim dbManager As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
      Dim commandBuilder As CoreBase.Root.DAOCore.ICommandBuilder = dbManager.CreateCommandBuilder

      commandBuilder.AddUpdateClause()
      commandBuilder.AddRawSQLText(fVendorMediaImportProject.TableName)
      ' The comma after the exchange rate expression is always correct, because one of the two
      ' date branches below always appends the third assignment.
      commandBuilder.AddSetClause()

      commandBuilder.AddSQLExpression(fVendorMediaImportProject.Fn(fVendorMediaImportProject.Fields.Import_Name, False), "=", newImportName, DbType.String)
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddSQLExpression(fVendorMediaImportProject.Fn(fVendorMediaImportProject.Fields.ExchangeRateGUID, False), "=", exchGUID, DbType.Guid)
      commandBuilder.AddCommaToSQLText()

      Dim strDefaultInstallDate As String = fVendorMediaImportProject.Fn(fVendorMediaImportProject.Fields.Default_Install_Date, False)
      If defaultInstallDate.HasValue Then
         commandBuilder.AddSQLExpression(strDefaultInstallDate, "=", defaultInstallDate.Value, DbType.Date)
      Else
         ' A missing date is written as NULL rather than skipped, so clearing the date on the form
         ' clears it in the table.
         commandBuilder.AddSQLNullExpression(strDefaultInstallDate, " = ")
      End If

      commandBuilder.AddWhereClause()
      ' Limits the update to the project whose GUID was compared in DoUpdate; if that GUID no
      ' longer exists, no row changes and no error is raised.
      commandBuilder.AddSQLExpression(fVendorMediaImportProject.Fn(fVendorMediaImportProject.Fields.GUID, False), "=", prjGUID, DbType.Guid)

      Using command As Data.Common.DbCommand = commandBuilder.BuildDbCommand(True)

         dbManager.ExecutionManager.ExecuteNonQuery(command)

      End Using

   End Sub

   Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
      Dim fModelDataSet As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
      Dim fVendorMediaImportProjectGroupList As New Common.Schema.View.VendorMediaImportProjectGroupList
      ' The table is looked up by the view's name rather than by position, so the form's DataSet
      ' must name its table after the view; an unknown name returns Nothing and the Rows access
      ' below throws.
      Dim fModelDataTable As DataTable = fModelDataSet.Tables(fVendorMediaImportProjectGroupList.ViewName)

      Dim vmigl_VendorMediaImportProjectGUID_fn As String = fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.ProjectGUID, False)
      Dim vmigl_VendorMediaImportGroupGUID_fn As String = fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.GUID, False)
      Dim vmigl_Vendor_GUID_fn As String = fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.VendorGUID, False)
      Dim vmigl_TemplateGUID_fn As String = fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.TemplateGUID, False)
      Dim vmigl_Vendor_Media_Import_Name_fn As String = fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.Import_Name, False)
      Dim vmigl_ExchangeGUID_fn As String = fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.ExchangeGUID, False)
      Dim vmigl_FiscalYear_fn As String = fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.Fiscal_Year, False)
      Dim vmigl_Month_fn As String = fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.Month, False)

      ' With no rows nothing is inserted and no error is raised; with several rows only the first
      ' is used.
      If fModelDataTable.Rows.Count > 0 Then
         ' The ProjectGUID column supplies the new project's key and the GUID column supplies the
         ' new group's key, so both keys come from the caller rather than being generated here.
         Dim new_vendormediaimportinvoice As Guid = Utilities.GuidHelper.ObjectToGuid(fModelDataTable.Rows(0).Item(vmigl_VendorMediaImportProjectGUID_fn))
         Dim new_vendormediaimportproject As Guid = Utilities.GuidHelper.ObjectToGuid(fModelDataTable.Rows(0).Item(vmigl_VendorMediaImportGroupGUID_fn))
         Dim vmigl_VendorGUID As Guid = Utilities.GuidHelper.ObjectToGuid(fModelDataTable.Rows(0).Item(vmigl_Vendor_GUID_fn))
         Dim vmigl_TemplateGUID As Guid = Utilities.GuidHelper.ObjectToGuid(fModelDataTable.Rows(0).Item(vmigl_TemplateGUID_fn))
         ' Kept as Object so InsertNewVendorMediaImportProject can detect DBNull and leave the
         ' exchange rate column out.
         Dim vmigl_ExchangeGUID As Object = fModelDataTable.Rows(0).Item(vmigl_ExchangeGUID_fn)
         Dim vmigl_Vendor_Media_Import_Name As String = fModelDataTable.Rows(0).Item(vmigl_Vendor_Media_Import_Name_fn).ToString
         Dim FiscalYear As String = fModelDataTable.Rows(0).Item(vmigl_FiscalYear_fn).ToString
         ' CType to Byte throws when Month is DBNull or outside 0 to 255.
         Dim Month As Byte = CType(fModelDataTable.Rows(0).Item(vmigl_Month_fn), Byte)

         ' A null from TryDate drops Default_Install_Date from the insert. The project is inserted
         ' first because the group row refers to its GUID. The insert function either returns True
         ' or throws, so the group insert runs whenever the project insert succeeded. The two
         ' inserts are separate commands, so a failure in the second leaves the new project row in
         ' place.
         Dim newInstallDate As Nullable(Of Date) = Utilities.ConvHelper.TryDate(fModelDataTable.Rows(0).Item(fVendorMediaImportProjectGroupList.Fn(fVendorMediaImportProjectGroupList.Fields.Default_Install_Date, False)))


         ' ======================
         ' Try To INSERT First
         ' ======================
         ' = Insert New Vendor Media Import Project   ==================
         If Me.InsertNewVendorMediaImportProject(new_vendormediaimportinvoice, vmigl_VendorGUID, vmigl_Vendor_Media_Import_Name, vmigl_ExchangeGUID, Month, FiscalYear, newInstallDate) Then


            ' = Insert New Vendor Media Import Project Group Insert  ====
            Me.InsertNewVendorMediaImportProjectGroup(new_vendormediaimportproject, new_vendormediaimportinvoice, vmigl_TemplateGUID)

         End If

      End If

   End Sub

   ''' <summary>
   ''' The optional column names and their values are added under identical conditions. The two If
   ''' pairs must stay in step, or columns and values misalign. Any exception from the insert is
   ''' passed on to the caller.
   ''' </summary>
   Private Function InsertNewVendorMediaImportProject(ByVal prjGUID As Guid, ByVal vendorGUID As Guid, ByVal Import_Name As String, ByVal exchangeRateGUID As Object, ByVal p_Month As Byte, ByVal FiscalYear As String, ByVal newInstallDate As Nullable(Of Date)) As Boolean

      Dim dataHelper As New DAOHelper(Nothing, Nothing, Nothing)
      Dim commandBuilder As New DAOHelper.DAOCommandBuilder(dataHelper)

      Dim todb_fn As New Common.Schema.VendorMediaImportProject

      ' Columns are listed first, then values are added in the same order as parameters named
      ' after their columns. Example: an exchange rate of DBNull and no install date gives five
      ' columns (GUID, VendorGUID, Import_Name, Month and Fiscal_Year) with five matching
      ' parameters; with both values present there are seven.
      commandBuilder.AddRawSQLText("INSERT INTO ")
      commandBuilder.AddRawSQLText(todb_fn.TableName)

      commandBuilder.AddRawSQLText(" (")
      commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.GUID, False))
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.VendorGUID, False))
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.Import_Name, False))
      ' Only a DBNull value drops this column; any other value is listed here and then converted
      ' with ObjectToGuid in the values part.
      If exchangeRateGUID IsNot DBNull.Value Then
         commandBuilder.AddCommaToSQLText()
         commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.ExchangeRateGUID, False))
      End If
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.Month, False))
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.Fiscal_Year, False))

      If newInstallDate.HasValue Then
         commandBuilder.AddCommaToSQLText()
         commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.Default_Install_Date, False))
      End If

      commandBuilder.AddRawSQLText(") VALUES ")


      commandBuilder.AddRawSQLText(" (")

      commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.GUID, False), prjGUID, DbType.Guid)
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.VendorGUID, False), vendorGUID, DbType.Guid)
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.Import_Name, False), Import_Name, DbType.String)
      If exchangeRateGUID IsNot DBNull.Value Then
         commandBuilder.AddCommaToSQLText()
         commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.ExchangeRateGUID, False), Utilities.GuidHelper.ObjectToGuid(exchangeRateGUID), DbType.Guid)
      End If
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.Month, False), p_Month, DbType.Byte)
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.Fiscal_Year, False), FiscalYear, DbType.String)

      If newInstallDate.HasValue Then
         commandBuilder.AddCommaToSQLText()
         commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.Default_Install_Date, False), newInstallDate.Value, DbType.Date)
      End If

      commandBuilder.AddRawSQLText(")")

      Try
         Using command As Data.Common.DbCommand = commandBuilder.BuildDbCommand(True)
            Dim iRecAffctd As Integer = dataHelper.DB.ExecuteNonQuery(command)
         End Using

         ' True is reached only after ExecuteNonQuery returns, whatever the affected row count.
         Return True
      Catch ex As Exception
         ' Did NOT Insert the VendorMediaImportProject
         Throw
      End Try

   End Function

   ''' <summary>
   ''' Links the group to its project and template. As with the project insert, exceptions here
   ''' propagate to the caller.
   ''' </summary>
   Private Sub InsertNewVendorMediaImportProjectGroup(ByVal grpGUID As Guid, ByVal projectGUID As Guid, ByVal templateGUID As Guid)

      Dim dataHelper As New DAOHelper(Nothing, Nothing, Nothing)
      Dim commandBuilder As New DAOHelper.DAOCommandBuilder(dataHelper)

      Dim todb_fn As New Common.Schema.VendorMediaImportProjectGroup

      commandBuilder.AddRawSQLText("INSERT INTO ")
      commandBuilder.AddRawSQLText(todb_fn.TableName)

      ' The group row always gets exactly three columns, with parameters in the same order as the
      ' column list: the group's own GUID, its project and its template.
      commandBuilder.AddRawSQLText(" (")
      commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.GUID, False))
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.VendorMediaImportProjectGUID, False))
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddRawSQLText(todb_fn.Fn(todb_fn.Fields.VendorMediaTemplateGUID, False))
      commandBuilder.AddRawSQLText(") VALUES ")


      commandBuilder.AddRawSQLText(" (")

      commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.GUID, False), grpGUID, DbType.Guid)
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.VendorMediaImportProjectGUID, False), projectGUID, DbType.Guid)
      commandBuilder.AddCommaToSQLText()
      commandBuilder.AddSQLParameter(todb_fn.Fn(todb_fn.Fields.VendorMediaTemplateGUID, False), templateGUID, DbType.Guid)
      commandBuilder.AddRawSQLText(")")

      Using command As Data.Common.DbCommand = commandBuilder.BuildDbCommand(True)
         Dim iRecAffctd As Integer = dataHelper.DB.ExecuteNonQuery(command)
      End Using

   End Sub

#End Region

End Class
