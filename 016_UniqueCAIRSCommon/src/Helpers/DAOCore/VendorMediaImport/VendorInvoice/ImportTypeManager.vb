' Turns rows of a vendor invoice import file into database rows, using one of several importer
' classes chosen from the template's import type. Each importer splits a text row with the
' template's separator and skips rows that match an exclusion rule. It then resolves the column
' mapping for that row, including alternate mappings, and fills a DataRow that the bulk base class
' sends to the server with SqlBulkCopy each time ProcessCurrentBlock is called. Per-row cost
' values pass through shared fields on the InvoiceAndFile object, which are set before
' CheckIfCurrencyNeedsConversion and read back after it. After loading, SetFileTotalImportCost
' sums the rows written for the file into its estimated local and foreign totals. The nested query
' commands and caches look up sites, billable costs and items, and some importers insert missing
' cost and item records directly while rows are processed.
Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
    ''' <summary>
    ''' Holds the factory and every importer and helper query class; only the factory and the public
    ''' nested command classes can be reached from outside.
    ''' </summary>
    Public Class ImportTypeManager

        ''' <summary>
        ''' Picks the importer for the invoice file by the template's ImportType. Each importer
        ''' builds its own DataTable and bulk-copy connection in its constructor, so the caller owns
        ''' the returned object and must dispose it.
        ''' </summary>
        Public Shared Function GetImportTypeManager(ByVal p_invoiceAndFile As InvoiceAndFile) As IImportType
            Dim vmiTemplate = p_invoiceAndFile.TemplateManager
            Dim separator = DataSeparationManager.GetSeparationManager(vmiTemplate)
            ' Call_Import, Vendor_Call_Import and the two vendor charge imports each have their
            ' own class, while the four charge-by-number types share one class and differ only in
            ' the ChargeType stored on every row.
            Select Case vmiTemplate.ImportType
                Case DTO.Table.VendorMediaImportTemplate.ImportType.Call_Import
                    Return New CallRecordImport(vmiTemplate, p_invoiceAndFile)
                Case DTO.Table.VendorMediaImportTemplate.ImportType.Vendor_Recurring_Charge_Import
                    ' The Boolean tells EquipmentAndServiceImport to write recurring costs with
                    ' month-long install and delete dates (True) or one-time costs (False).
                    Return New EquipmentAndServiceImport(vmiTemplate, p_invoiceAndFile, True)
                Case DTO.Table.VendorMediaImportTemplate.ImportType.Vendor_One_Time_Charge_Import
                    Return New EquipmentAndServiceImport(vmiTemplate, p_invoiceAndFile, False)
                Case DTO.Table.VendorMediaImportTemplate.ImportType.Charges_Import
                    ' Charges_Import and BilledCharge are the only charge types whose rows also
                    ' get a mapped Call_Type (see ProcessRow_ManageSpecialFields of that class).
                    Return New CallChargeByNumberImportManager(vmiTemplate, p_invoiceAndFile, DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges)
                Case DTO.Table.VendorMediaImportTemplate.ImportType.Vendor_Call_Import
                    Return New VendorCallImport(vmiTemplate, p_invoiceAndFile)
                Case DTO.Table.VendorMediaImportTemplate.ImportType.DataUsageCharge
                    Return New CallChargeByNumberImportManager(vmiTemplate, p_invoiceAndFile, DTO.Table.BilledAssignmentAccounts.ChargeType.DataUsageCharge)
                Case DTO.Table.VendorMediaImportTemplate.ImportType.DataUsageCallCost
                    Return New CallChargeByNumberImportManager(vmiTemplate, p_invoiceAndFile, DTO.Table.BilledAssignmentAccounts.ChargeType.DataUsage)
                Case DTO.Table.VendorMediaImportTemplate.ImportType.BilledCharge
                    Return New CallChargeByNumberImportManager(vmiTemplate, p_invoiceAndFile, DTO.Table.BilledAssignmentAccounts.ChargeType.BilledCharge)
                Case Else
                    ' Any import type not listed above stops the import here, so adding a new enum
                    ' value needs a new Case as well.
                    Throw New ApplicationException("Unknown import type, " & vmiTemplate.ImportType.ToString)
            End Select
        End Function

#Region "Preload Commands"
        ''' <summary>
        ''' Finds the site of the open account record linked to a billed assignment, and is used by
        ''' EquipmentAndServiceImport to give new billable items a site.
        ''' </summary>
        Public Class SiteFromBilledAssignmentAccountCommand
            Inherits CoreBase.Root.DAOCore.DAODataCommand.BaseManagedQuery(Of Unique.DTO.Table.BilledAssignmentAccounts.DTOBasic)

            ''' <summary>
            ''' Index of the billed-assignment parameter in m_dbCommand.Parameters, recorded while
            ''' the SQL is built and used by SetBilledAssignmentGUID.
            ''' </summary>
            Private m_posBilledAssignmentGUID As Integer

            ''' <summary>
            ''' Sets the parameter, runs the query and returns the SiteGUID of the first row. It
            ''' returns Guid.Empty when no open account row exists, which callers treat as "no
            ''' site".
            ''' </summary>
            Public Function LoadSite(ByVal billedAssignmentGUID As Guid) As Guid
                Me.SetBilledAssignmentGUID(billedAssignmentGUID)
                ' The loop body returns on its first pass, so at most one row is read; the query
                ' already limits itself to one.
                For Each basAccount In Me.BaseLoadAll()
                    Return basAccount.SiteGUID
                Next
                Return Guid.Empty
            End Function

            Protected Overrides ReadOnly Property AutoInitCommand() As Boolean
                Get
                    Return True
                End Get
            End Property

            Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
                Dim tableSchema As New Unique.DTO.Table.BilledAssignmentAccounts.SchemaName
                ' TOP (1) is used because only one site is needed; which row wins is decided by
                ' the ORDER BY added below.
                sqlBuilder.AddRawSQLText(String.Format("SELECT TOP (1) * FROM {0} ", tableSchema.TableOrViewName))
                sqlBuilder.AddNoLock()
                sqlBuilder.AddWhereClause()
                ' The parameter is created with Guid.Empty. Its position is kept so each LoadSite
                ' call can overwrite its value without rebuilding the SQL.
                With sqlBuilder.AddSQLExpression(tableSchema.FnBilledAssignmentGUID(), "=", Guid.Empty, DbType.Guid)
                    Me.m_posBilledAssignmentGUID = .Value
                End With
                ' Keeps only accounts with no end date or an end date after the server's current
                ' time. Ascending order on SQL Server puts NULL end dates first, so an open-ended
                ' account is picked before one that only ends later.
                sqlBuilder.AddRawSQLText(String.Format(" AND ({0} IS NULL OR {1} > GETDATE()) ORDER BY {2}", tableSchema.FnBillingEndDate(), tableSchema.FnBillingEndDate(), tableSchema.FnBillingEndDate()))
            End Sub

            ''' <summary>
            ''' Writes the GUID into the parameter found by the index saved in ConfigureBuilder. It
            ''' relies on the command having been built first, which AutoInitCommand returning True
            ''' is there to arrange.
            ''' </summary>
            Protected Sub SetBilledAssignmentGUID(ByVal billedAssignmentGUID As Guid)
                Me.m_dbCommand.Parameters(Me.m_posBilledAssignmentGUID).Value = billedAssignmentGUID
            End Sub
        End Class

        ''' <summary>
        ''' Finds an existing billable item for a billable cost, optionally limited to a site, and
        ''' caches hits for the life of the instance. Repeated rows for the same cost and site
        ''' therefore reuse the same item object.
        ''' </summary>
        Public Class BillableItemCommand
            Inherits Unique.Utilities.BaseClass.DisposableBase

            ''' <summary>
            ''' The key is the cost GUID text followed by the site GUID text. With an empty site the
            ''' second half is the all-zero GUID text, so site-less lookups get their own key.
            ''' </summary>
            Private BillableCostSiteGUIDBillableItemDict As New Dictionary(Of String, Unique.DTO.Table.EquipmentServiceItem.DTOBasic)

            Public Sub New()
                Initialize_DbCommands()
            End Sub

            ''' <summary>
            ''' Returns the first item with ItemStatus Existing, or Nothing when none is found. It
            ''' calls one of two queries depending on whether a site was given.
            ''' </summary>
            Public Function LoadBillableItem(BillableCostGUID As Guid, SiteGUID As Guid) As Unique.DTO.Table.EquipmentServiceItem.DTOBasic
                Dim Lst As List(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
                ' A cache hit returns the same DTO instance as before, so changes a caller makes
                ' to it (such as quantity updates) carry over to later rows.
                If BillableCostSiteGUIDBillableItemDict.Keys.Contains(BillableCostGUID.ToString + SiteGUID.ToString) Then
                    Return BillableCostSiteGUIDBillableItemDict(BillableCostGUID.ToString + SiteGUID.ToString)
                Else
                    ' With no site, every item of the cost is considered, through the related-GUID
                    ' lookup on EquipmentServiceMainGUID.
                    If SiteGUID = Guid.Empty Then
                        Lst = Me.CmdGetItemByCostGuidLookup.LoadAll(BillableCostGUID)
                    Else
                        Lst = Me.CmdBillableItemFromBillableCostAndSite.LoadBillableCost(BillableCostGUID, SiteGUID)
                    End If
                    ' Items in any other status are skipped, so retired or pending items are never
                    ' reused for a new charge.
                    For Each item In Lst
                        If item.ItemStatus <> Unique.DTO.Table.EquipmentServiceItem.ItemStatus.Existing Then
                            Continue For
                        End If
                        ' Only a found item is cached. A miss is not stored, so the next row with
                        ' the same key queries the database again.
                        BillableCostSiteGUIDBillableItemDict.Add(BillableCostGUID.ToString + SiteGUID.ToString, item)
                        Return item
                    Next
                End If
                Return Nothing
            End Function

#Region "Define DB Commands"
            Private Property CmdGetItemByCostGuidLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
            Private Property CmdBillableItemFromBillableCostAndSite As BillableItemFromBillableCostAndSite
            ''' <summary>
            ''' The related-GUID command filters items by their EquipmentServiceMainGUID column,
            ''' which is the billable cost GUID passed to LoadBillableItem.
            ''' </summary>
            Private Sub Initialize_DbCommands()
                Me.CmdGetItemByCostGuidLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
                Me.CmdGetItemByCostGuidLookup.SearchGuidFieldName = "EquipmentServiceMainGUID"
                Me.CmdBillableItemFromBillableCostAndSite = New BillableItemFromBillableCostAndSite
            End Sub
#End Region

            ''' <summary>
            ''' Disposes both query commands and clears the references so they cannot be used after
            ''' disposal.
            ''' </summary>
            Protected Overrides Sub DoDispose()
                Utilities.ObjectHelper.DisposeExistingObject(Me.CmdGetItemByCostGuidLookup)
                Me.CmdGetItemByCostGuidLookup = Nothing
                Utilities.ObjectHelper.DisposeExistingObject(Me.CmdBillableItemFromBillableCostAndSite)
                Me.CmdBillableItemFromBillableCostAndSite = Nothing
            End Sub
        End Class
        ''' <summary>
        ''' Loads every item of one billable cost at one site. It uses the same build-once and
        ''' set-parameters-by-position pattern as SiteFromBilledAssignmentAccountCommand.
        ''' </summary>
        Friend Class BillableItemFromBillableCostAndSite
            Inherits CoreBase.Root.DAOCore.DAODataCommand.BaseManagedQuery(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)

            Private m_posBillableCostGUID As Integer
            Private m_posSiteGUID As Integer

            ''' <summary>
            ''' Both parameters must be set before BaseLoadAll, because the command keeps its
            ''' previous values between calls.
            ''' </summary>
            Public Function LoadBillableCost(ByVal BillableCostGUID As Guid, SiteGUID As Guid) As List(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
                Me.SetBillableCostGUID(BillableCostGUID)
                Me.SetSiteGUID(SiteGUID)
                Return Me.BaseLoadAll()
            End Function

            Protected Overrides ReadOnly Property AutoInitCommand() As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Builds an equality filter on the billable cost GUID and on the site GUID, saving
            ''' each parameter's position for the setters below.
            ''' </summary>
            Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
                Dim tableSchema As New Unique.DTO.Table.EquipmentServiceItem.SchemaName
                sqlBuilder.AddRawSQLText(String.Format("SELECT * FROM {0} ", tableSchema.TableOrViewName))
                sqlBuilder.AddNoLock()
                sqlBuilder.AddWhereClause()
                With sqlBuilder.AddSQLExpression(tableSchema.FnEquipmentServiceMainGUID(), "=", Guid.Empty, DbType.Guid)
                    Me.m_posBillableCostGUID = .Value
                End With
                sqlBuilder.AddAndClause()
                With sqlBuilder.AddSQLExpression(tableSchema.FnSiteGUID(), "=", Guid.Empty, DbType.Guid)
                    Me.m_posSiteGUID = .Value
                End With

            End Sub

            ''' <summary>
            ''' Writes the cost GUID into the parameter at the position saved while the SQL was
            ''' built.
            ''' </summary>
            Protected Sub SetBillableCostGUID(ByVal billableCostGUID As Guid)
                Me.m_dbCommand.Parameters(Me.m_posBillableCostGUID).Value = billableCostGUID
            End Sub

            Protected Sub SetSiteGUID(ByVal siteGUID As Guid)
                Me.m_dbCommand.Parameters(Me.m_posSiteGUID).Value = siteGUID
            End Sub

        End Class

#End Region

#Region "VendorCallImport"
        ''' <summary>
        ''' Imports vendor call records into the VendorImportedCallRecord table. A single mapped
        ''' column can hold both date and time, and extensions are matched to billed assignments.
        ''' </summary>
        Private Class VendorCallImport
            Inherits BulkImportTypeBase

            ''' <summary>
            ''' Runs after all rows have been bulk copied. It recomputes both estimated file totals
            ''' from the table rather than from the rows kept in memory.
            ''' </summary>
            Public Overrides Sub SetFileTotalImportCost()
                Me.SetFileSystemCurrencyTotalImportCost()
                Me.SetFileForeignCurrencyTotalImportCost()
            End Sub
            ''' <summary>
            ''' Sums Cost, with NULL counted as 0, over every VendorImportedCallRecord row that
            ''' carries this file's GUID.
            ''' </summary>
            Private Sub SetFileSystemCurrencyTotalImportCost()
                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
                Dim builder As CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" SUM(")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull("Cost", 0))
                builder.AddRawSQLText(") AS TotalCost")
                builder.AddFromClause()
                builder.AddRawSQLText("VendorImportedCallRecord")
                builder.AddNoLock()
                builder.AddWhereClause()
                builder.AddSQLExpression("VendorInvoiceFileGUID", "=", Me.InvoiceAndFileInfo.File.GUID, DbType.Guid)

                Using dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    ' SUM over no rows returns NULL, which TryDecimal turns into 0, so a file with
                    ' no imported rows gets a total of 0.
                    Me.InvoiceAndFileInfo.File.EstimatedTotalCost = Utilities.ConvHelper.TryDecimal(dao.ExecutionManager.ExecuteScalar(dbCmd), 0)
                End Using
            End Sub
            ''' <summary>
            ''' Same query as above but summing the Foreign_Currency column into the file's
            ''' foreign-currency estimate.
            ''' </summary>
            Private Sub SetFileForeignCurrencyTotalImportCost()
                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
                Dim builder As CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" SUM(")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull("Foreign_Currency", 0))
                builder.AddRawSQLText(") AS TotalCost")
                builder.AddFromClause()
                builder.AddRawSQLText("VendorImportedCallRecord")
                builder.AddNoLock()
                builder.AddWhereClause()
                builder.AddSQLExpression("VendorInvoiceFileGUID", "=", Me.InvoiceAndFileInfo.File.GUID, DbType.Guid)

                Using dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    Me.InvoiceAndFileInfo.File.EstimatedForeignCurrencyTotalCost = Utilities.ConvHelper.TryDecimal(dao.ExecutionManager.ExecuteScalar(dbCmd), 0)
                End Using
            End Sub

            ''' <summary>
            ''' All setup (translator, billed assignment helper, DataTable, bulk copy) happens in
            ''' BulkImportTypeBase's constructor.
            ''' </summary>
            Public Sub New(ByVal p_templateManager As Template.VMITemplateManager, ByVal p_invoiceAndFile As InvoiceAndFile)
                MyBase.New(p_templateManager, p_invoiceAndFile)
            End Sub
            ''' <summary>
            ''' The base DoDispose runs first and also destroys CmdBilledAssnHelper.
            ''' </summary>
            Protected Overrides Sub DoDispose()
                MyBase.DoDispose()
                Unique.Utilities.ObjectHelper.DestroyObject(Me.CmdBilledAssnHelper)
            End Sub


            ''' <summary>
            ''' Builds one VendorImportedCallRecord row from a text line. Date, time, costs and call
            ''' type are collected into locals while columns are walked and written in one step
            ''' afterwards. Excluded lines add nothing.
            ''' </summary>
            Public Overrides Sub ProcessRow_Data(ByVal importData As String)
                Dim rowData() As String = Me.DataSeparator.SplitRow(importData)
                If Me.IsRowExcluded(rowData) Then
                    Exit Sub
                End If

                ' The mapping can differ per row when alternate mappings match this row's data.
                Dim allCallColumns As List(Of Template.VMITemplateColumn) = Me.ResolveColumnMapping(rowData)
                Dim newRow As DataRow = Me.DtData.NewRow

                ' Nothing in these locals means "not in the file", which the later step fills with
                ' invoice-date or zero defaults.
                Dim callDate As Date? = Nothing
                Dim callTime As TimeSpan? = Nothing
                Dim localCost As Decimal? = Nothing
                Dim foreignCost As Decimal? = Nothing

                Dim callType As String = String.Empty

                For Each fileColumn In allCallColumns
                    Dim sImportvalue As String = Me.GetDataFromArray(rowData, fileColumn)
                    ' Empty values leave the row's column untouched, so it stays DBNull unless a
                    ' later step fills it.
                    If String.IsNullOrEmpty(sImportvalue) Then
                        Continue For
                    End If
                    Select Case fileColumn.Column.RelatedColumnName
                        Case "Call_Date_and_Time"
                            Dim cleanDate As CallRecordImport.cleanDateTime
                            cleanDate = CallRecordImport.ProcessDateData(sImportvalue)
                            ' A parsed date is only kept if it is later than Date.MinValue;
                            ' otherwise the invoice date is used later.
                            If Date.MinValue.Date < cleanDate.recDate.Date Then callDate = cleanDate.recDate
                            ' When several columns carry times, the latest one is kept; the first
                            ' one found is always taken.
                            If Not callTime.HasValue OrElse callTime < cleanDate.recTime Then callTime = cleanDate.recTime
                        Case "Call_Type"
                            ' Several Call_Type columns are joined in mapping order, for example
                            ' "L" then "D" gives "LD", before the call type lookup runs.
                            callType &= sImportvalue
                        Case "Cost"
                            ' Unparsable text becomes 0 instead of failing the row.
                            localCost = Utilities.ConvHelper.TryDecimal(sImportvalue, 0)
                        Case "Foreign_Currency"
                            foreignCost = Utilities.ConvHelper.TryDecimal(sImportvalue, 0)
                        Case "Extension"
                            ' Several columns mapped to Extension build one number by appending
                            ' each value to what the row already holds.
                            Dim buildNumber = Utilities.StringManip.ObjectToString(newRow(fileColumn.Column.RelatedColumnName))
                            sImportvalue = buildNumber & sImportvalue
                            Dim ExtNum As String = sImportvalue
                            ' Translation only happens when the invoice allows commercial numbers
                            ' and the translator is enabled; otherwise the number is stored as
                            ' read.
                            If Me.InvoiceAndFileInfo.AllowCommercialNumber Then
                                If DirectoryTranslator.m_ShouldTranslate Then
                                    ExtNum = Me.DirectoryTranslator.TranslateNumber(sImportvalue)
                                Else
                                    ExtNum = sImportvalue
                                End If
                            End If
                            newRow(fileColumn.Column.RelatedColumnName) = ExtNum

                            ' Passes both the number from the file and the stored number so the
                            ' helper can set Item_Type and Commercial_Number on the row.
                            Me.CmdBilledAssnHelper.MatchBilledAssignment(sImportvalue, newRow, ExtNum, "Item_Type", "Commercial_Number")
                        Case "Duration_In_Seconds"
                            If Not String.IsNullOrEmpty(sImportvalue) Then
                                If fileColumn.HasDurationMask Then
                                    ' A duration mask means the value is in minutes; it is
                                    ' converted to whole seconds, so "2.5" becomes 150.
                                    sImportvalue = Int(CDbl(sImportvalue) * 60)
                                End If
                                newRow(fileColumn.Column.RelatedColumnName) = sImportvalue
                            End If
                        Case Else
                            ' Any other mapped column appends to what the row already holds, so
                            ' several file columns can be joined into one field.
                            Dim buildNumber = Utilities.StringManip.ObjectToString(newRow(fileColumn.Column.RelatedColumnName))
                            sImportvalue = buildNumber & sImportvalue
                            newRow(fileColumn.Column.RelatedColumnName) = sImportvalue
                    End Select
                Next

                ' Special fields must be set before the row is added; rows are only written to the
                ' server by ProcessCurrentBlock.
                ProcessRow_ManageSpecialFields(newRow, callType, callDate, callTime, localCost, foreignCost)
                ProcessRow_ManageOtherFields(newRow)
                Me.DtData.Rows.Add(newRow)
            End Sub
            ''' <summary>
            ''' Applies the date default, runs the shared currency check and stores cost, combined
            ''' date-time and mapped call type.
            ''' </summary>
            Private Sub ProcessRow_ManageSpecialFields(ByVal drNewRecord As DataRow, ByVal importedCallType As String, ByVal datePart As Date?, ByVal timePart As TimeSpan?, ByVal localCost As Decimal?, ByVal foreignCost As Decimal?)
                If datePart Is Nothing Then
                    ' Rows without a usable date take the invoice date.
                    datePart = Me.InvoiceAndFileInfo.Invoice.InvoiceDate
                End If

                ' Convert foreign currency if needed
                Me.InvoiceAndFileInfo.m_localCost = localCost
                ' The costs go through shared fields on InvoiceAndFileInfo. The row takes its
                ' values from those fields after CheckIfCurrencyNeedsConversion, not from the
                ' locals.
                Me.InvoiceAndFileInfo.m_foreignCost = foreignCost
                Me.InvoiceAndFileInfo.m_convertCostFromSystemCurrencyToForeignCurrency = Me.TemplateManager.Template.ConvertCostFromSystemCurrencyToForeignCurrency
                Me.InvoiceAndFileInfo.CheckIfCurrencyNeedsConversion()
                If Me.InvoiceAndFileInfo.m_foreignCost IsNot Nothing Then
                    drNewRecord.Item("Foreign_Currency") = Me.InvoiceAndFileInfo.m_foreignCost.Value
                End If
                ' A missing local cost is stored as 0.
                drNewRecord.Item("Cost") = Me.InvoiceAndFileInfo.m_localCost.GetValueOrDefault

                If timePart IsNot Nothing Then
                    ' Adds the time as seconds to the date value; for a date at midnight and a
                    ' time of 01:30:00, 5400 seconds are added.
                    datePart = DateAdd(DateInterval.Second, timePart.Value.TotalSeconds, datePart.Value)
                End If
                drNewRecord.Item("Call_Date_and_Time") = datePart.Value

                ' The call type is always mapped, even when empty, so an empty type can still take
                ' the template's default.
                drNewRecord.Item("Call_Type") = Me.ProcessCallType(importedCallType)
            End Sub
            Private Sub ProcessRow_ManageOtherFields(ByVal drNewRecord As DataRow)
                ' Each row gets its own new GUID, so the bulk-copied rows need no keys from the
                ' file.
                drNewRecord.Item("GUID") = Guid.NewGuid
                'insert data for fields with the attribute
                Me.UpdateFieldIfCurrentlyNull(drNewRecord, "Duration_In_Seconds", 0)

                ' Duration and data usage default to 0 when the file did not provide them.
                Me.UpdateFieldIfCurrentlyNull(drNewRecord, "Data_Usage_In_KB", 0)
                drNewRecord.Item("VendorInvoiceFileGUID") = Me.InvoiceAndFileInfo.File.GUID
            End Sub
            ''' <summary>
            ''' Returns the SystemCallType of the first mapping whose ImportCallType matches
            ''' exactly. If none matches, it returns the template's default call type, or the
            ''' imported text when no default is set.
            ''' </summary>
            Private Function ProcessCallType(ByVal dataItem As String) As String
                'Find the system call type by looking it up in the mapping table
                For Each callType In Me.TemplateManager.CallTypes
                    If callType.ImportCallType = dataItem Then
                        Return callType.SystemCallType
                    End If
                Next

                'If there was no mapping for this call type, check if there is a default call type.  If not, just enter the call type in SAM
                If Not String.IsNullOrEmpty(Me.TemplateManager.DefaultCallType) Then
                    Return Me.TemplateManager.DefaultCallType
                Else
                    Return dataItem
                End If
            End Function


#Region " Utilities "
            ''' <summary>
            ''' Called from the base constructor before this class's constructor body runs, so it
            ''' must not depend on fields set there.
            ''' </summary>
            Protected Overrides Function GetBulkImportSchema() As Utilities.IClsDataDefinition
                Return New Schema.VendorImportedCallRecord
            End Function
#End Region


        End Class
#End Region


#Region " CallCharge "
        ''' <summary>
        ''' Imports charge rows into VendorInvoiceImportedCharge for the four charge-by-number
        ''' import types. It resolves each row's equipment name to a billable cost record, creating
        ''' one when the template allows it.
        ''' </summary>
        Private Class CallChargeByNumberImportManager
            Inherits BulkImportTypeBase

            ''' <summary>
            ''' Stored on every row and decides whether Call_Type is mapped.
            ''' </summary>
            Private m_ChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType

#Region "CStor"

            ''' <summary>
            ''' The base constructor has already built the DataTable and bulk copy by the time the
            ''' charge type and caches here are set.
            ''' </summary>
            Public Sub New(ByVal p_templateManager As Template.VMITemplateManager, ByVal p_invoiceAndFile As InvoiceAndFile, ByVal p_ChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType)
                MyBase.New(p_templateManager, p_invoiceAndFile)
                Me.m_ChargeType = p_ChargeType
                ' Creates the name cache and lookup commands; ProcessRow_Data depends on both.
                Me.Initialize()
            End Sub

            Private Sub Initialize()
                Me.BillableCostByNameDict = New Dictionary(Of String, Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Me.Initialize_DbCommands()
            End Sub

#Region "Define DB Commands"
            Private Property CmdEquipmentLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            Private Property CmdVendorEquipmentLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            Private Property CmdCreateBillableCost As CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)

            ''' <summary>
            ''' The two lookups search EquipmentServiceMain by Vendor_Equipment_Name and by
            ''' Equipment_or_Service_Name; the insert command is used to create missing billable
            ''' costs.
            ''' </summary>
            Private Sub Initialize_DbCommands()

                Me.CmdVendorEquipmentLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Me.CmdVendorEquipmentLookup.SearchStringFieldName = "Vendor_Equipment_Name"
                Me.CmdEquipmentLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Me.CmdEquipmentLookup.SearchStringFieldName = "Equipment_or_Service_Name"

                Me.CmdCreateBillableCost = New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            End Sub
#End Region

#End Region



            ''' <summary>
            ''' Releases the base bulk-copy resources first, then the three commands created in
            ''' Initialize_DbCommands.
            ''' </summary>
            Protected Overrides Sub DoDispose()
                MyBase.DoDispose()
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdVendorEquipmentLookup)
                Me.CmdVendorEquipmentLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdEquipmentLookup)
                Me.CmdEquipmentLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdCreateBillableCost)
                Me.CmdCreateBillableCost = Nothing
            End Sub

#Region " Utilities "
            ''' <summary>
            ''' Defines the columns of the bulk-copy DataTable and destination table; called from
            ''' the base constructor.
            ''' </summary>
            Protected Overrides Function GetBulkImportSchema() As Utilities.IClsDataDefinition
                Return New Schema.VendorInvoiceImportedCharge
            End Function
#End Region

            ''' <summary>
            ''' Caches billable costs by the name used to look them up, so each distinct name is
            ''' queried or created at most once per import.
            ''' </summary>
            Private BillableCostByNameDict As Dictionary(Of String, Unique.DTO.Table.EquipmentServiceMain.DTOBasic)

            ''' <summary>
            ''' Builds one charge row. Unlike the call importers, most columns overwrite rather than
            ''' append, and the equipment name must resolve to a billable cost or the row fails.
            ''' </summary>
            Public Overrides Sub ProcessRow_Data(ByVal importData As String)
                Dim rowData() As String = Me.DataSeparator.SplitRow(importData)
                If Me.IsRowExcluded(rowData) Then
                    Exit Sub
                End If

                Dim allColumns As List(Of Template.VMITemplateColumn) = Me.ResolveColumnMapping(rowData)
                Dim newRow As DataRow = Me.DtData.NewRow

                Dim callDate As Date? = Nothing
                Dim callTime As TimeSpan? = Nothing
                Dim localCost As Decimal? = Nothing
                Dim foreignCost As Decimal? = Nothing

                Dim callType As String = String.Empty

                For Each fileColumn In allColumns
                    Dim sImportValue As String = Me.GetDataFromArray(rowData, fileColumn)
                    If String.IsNullOrEmpty(sImportValue) Then
                        Continue For
                    End If
                    Select Case fileColumn.Column.RelatedColumnName
                        ' The date and time come from the same column, handled as in
                        ' VendorCallImport.
                        Case "Charge_Date_and_Time"
                            Dim cleanDate As CallRecordImport.cleanDateTime
                            cleanDate = CallRecordImport.ProcessDateData(sImportValue)
                            If Date.MinValue.Date < cleanDate.recDate.Date Then callDate = cleanDate.recDate
                            If Not callTime.HasValue OrElse callTime < cleanDate.recTime Then callTime = cleanDate.recTime
                        Case "Call_Type"
                            ' The last non-empty Call_Type column wins; values are not joined
                            ' here.
                            callType = sImportValue
                        Case "Cost"
                            localCost = Utilities.ConvHelper.TryDecimal(sImportValue, 0)
                        Case "Foreign_Currency_Cost"
                            foreignCost = Utilities.ConvHelper.TryDecimal(sImportValue, 0)
                        ' Item_Number_or_Name and Directory_Number both write Item_Number_or_Name,
                        ' so when both are mapped the later column in the mapping wins.
                        Case "Item_Number_or_Name"
                            Dim ExtNum As String = sImportValue
                            If Me.InvoiceAndFileInfo.AllowCommercialNumber Then
                                If DirectoryTranslator.m_ShouldTranslate Then
                                    ExtNum = Me.DirectoryTranslator.TranslateNumber(sImportValue)
                                Else
                                    ExtNum = sImportValue
                                End If
                            End If
                            newRow.Item("Item_Number_or_Name") = ExtNum

                            Me.CmdBilledAssnHelper.MatchBilledAssignment(sImportValue, newRow, ExtNum, "Item_Type", "Commercial_Number")
                        ' The number is translated under the same conditions as
                        ' Item_Number_or_Name and then matched to a billed assignment.
                        Case "Directory_Number"
                            Dim BillableAssn As String = sImportValue
                            If Me.InvoiceAndFileInfo.AllowCommercialNumber Then
                                If DirectoryTranslator.m_ShouldTranslate Then
                                    BillableAssn = Me.DirectoryTranslator.TranslateNumber(sImportValue)
                                Else
                                    BillableAssn = sImportValue
                                End If
                            End If
                            newRow.Item("Item_Number_or_Name") = BillableAssn

                            Me.CmdBilledAssnHelper.MatchBilledAssignment(sImportValue, newRow, BillableAssn, "Item_Type", "Commercial_Number")
                        ' An order number becomes the item number with Item_Type Order_or_Trouble.
                        ' It can be overwritten by a later Item_Number_or_Name or Directory_Number
                        ' column.
                        Case "Order_Number"
                            newRow.Item("Item_Number_or_Name") = sImportValue
                            newRow.Item("Item_Type") = Unique.DTO.Table.BilledAssignment.ItemType.Order_or_Trouble
                            newRow(fileColumn.Column.RelatedColumnName) = sImportValue
                        ' Other columns are copied as they are, replacing any earlier value.
                        Case Else
                            newRow(fileColumn.Column.RelatedColumnName) = sImportValue
                    End Select
                Next

                ' The equipment name is resolved first, because it can throw and should stop the
                ' row before the costs and shared currency fields are touched.
                Me.ProcessRow_ManageEquipmentName(newRow)
                Me.ProcessRow_ManageSpecialFields(newRow, callType, callDate, callTime, localCost, foreignCost)
                Me.ProcessRow_ManageOtherFields(newRow)
                Me.DtData.Rows.Add(newRow)
            End Sub
            ''' <summary>
            ''' Uses Equipment_Name if present, else Vendor_Equipment_Name. Rows with neither are
            ''' left unchanged and need no billable cost.
            ''' </summary>
            Private Sub ProcessRow_ManageEquipmentName(ByVal drNewRecord As DataRow)
                Dim origEquipName As String = Utilities.StringManip.ObjectToCStr(drNewRecord.Item("Equipment_Name")).Trim
                Dim vendorEquipName As String = Utilities.StringManip.ObjectToCStr(drNewRecord.Item("Vendor_Equipment_Name")).Trim

                Dim cmd As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of DTO.Table.EquipmentServiceMain.DTOBasic)
                Dim useVendorEquipName As Boolean = False
                Dim nameToUse As String

                'determine which search string to use and which command to use.  If neither name exists, do nothing
                If Not String.IsNullOrEmpty(origEquipName) Then
                    cmd = Me.CmdEquipmentLookup
                    nameToUse = origEquipName
                ElseIf Not String.IsNullOrEmpty(vendorEquipName) Then
                    cmd = Me.CmdVendorEquipmentLookup
                    useVendorEquipName = True
                    nameToUse = vendorEquipName
                Else
                    Exit Sub
                End If


                Dim basBillableCost As Unique.DTO.Table.EquipmentServiceMain.DTOBasic
                'If the item was already loaded in a previous call to this render, used the dictionary.  Otherwise, load the item record basd on the name
                If Me.BillableCostByNameDict.Keys.Contains(nameToUse) Then
                    ' A cached cost skips the lookups, the creation and the error checks.
                    basBillableCost = Me.BillableCostByNameDict(nameToUse)
                Else
                    ' TryLoadFirst returns the first match or Nothing, which the fallbacks below
                    ' handle.
                    basBillableCost = cmd.TryLoadFirst(nameToUse)
                    ' A vendor name with no vendor match is also tried against the equipment name
                    ' field.
                    If basBillableCost Is Nothing AndAlso useVendorEquipName Then
                        basBillableCost = Me.CmdEquipmentLookup.TryLoadFirst(vendorEquipName)
                    End If

                    ' A missing cost is created only when the template names a default billable
                    ' cost type; otherwise the row fails below.
                    If basBillableCost Is Nothing AndAlso Me.TemplateManager.Template.DefaultBillableCostTypeGUID IsNot Nothing Then
                        basBillableCost = Me.CreateNewBillableCostRecord(origEquipName, vendorEquipName)
                    End If

                    ' The message names the field that was searched, so the user can tell which
                    ' name had no match.
                    If basBillableCost Is Nothing Then
                        If Not String.IsNullOrEmpty(origEquipName) Then
                            Throw New Utilities.UniqueException("There are no equipment or service records with an Equipment or Service Name of " & origEquipName)
                        Else
                            Throw New Utilities.UniqueException("There are no equipment or service records with a Vendor Equipment Name of " & vendorEquipName)
                        End If

                    End If
                    ' A created cost is cached under the looked-up name, so later rows with the
                    ' same name reuse it instead of inserting a duplicate.
                    Me.BillableCostByNameDict.Add(nameToUse, basBillableCost)
                End If

                ' The resolved record's name is written back so that Equipment_Name is always
                ' filled when a cost was found through the vendor name.
                If useVendorEquipName Then
                    'If the Vendor_Equipment_Name field was used to match the billable cost, assign its name to the Equipment_Name field.
                    'If not, then change the BilledAssignment table won't work later in processing since it'll be looking for the Vendor_Equipment_Name instead of the Equipment_Name
                    drNewRecord.Item("Equipment_Name") = basBillableCost.EquipmentorServiceName
                End If
            End Sub
            ''' <summary>
            ''' Inserts a new billable cost named after the equipment name, or the vendor name when
            ''' that is empty, using the template's default type. The caller has already checked
            ''' that the type GUID is set.
            ''' </summary>
            Private Function CreateNewBillableCostRecord(ByVal equipmentName As String, ByVal vendorEquipmentName As String) As Unique.DTO.Table.EquipmentServiceMain.DTOBasic
                'Create the billable cost record
                Dim basBillableCost As Unique.DTO.Table.EquipmentServiceMain.DTOBasic
                basBillableCost = Me.CmdCreateBillableCost.NewDTO
                basBillableCost.GUID = Guid.NewGuid

                If Not String.IsNullOrEmpty(equipmentName) Then
                    basBillableCost.EquipmentorServiceName = equipmentName
                Else
                    basBillableCost.EquipmentorServiceName = vendorEquipmentName
                End If
                basBillableCost.VendorEquipmentName = vendorEquipmentName

                basBillableCost.EquipmentServiceTypeGUID = Me.TemplateManager.Template.DefaultBillableCostTypeGUID.Value
                basBillableCost.Description = "Automatically Added by Vendor Media Import"

                ' Inserted at once through its own command, not through the bulk copy, so it
                ' exists before the block is written.
                Me.CmdCreateBillableCost.Insert(basBillableCost)

                Return basBillableCost
            End Function

            ''' <summary>
            ''' Same date, currency and cost handling as VendorCallImport, with the results written
            ''' to the Charge_Date_and_Time and Foreign_Currency_Cost columns.
            ''' </summary>
            Private Sub ProcessRow_ManageSpecialFields(ByVal drNewRecord As DataRow, ByVal importedCallType As String, ByVal datePart As Date?, ByVal timePart As TimeSpan?, ByVal localCost As Decimal?, ByVal foreignCost As Decimal?)
                If datePart Is Nothing Then
                    datePart = Me.InvoiceAndFileInfo.Invoice.InvoiceDate
                End If

                ' Convert foreign currency if needed
                Me.InvoiceAndFileInfo.m_localCost = localCost
                Me.InvoiceAndFileInfo.m_foreignCost = foreignCost
                Me.InvoiceAndFileInfo.m_convertCostFromSystemCurrencyToForeignCurrency = Me.TemplateManager.Template.ConvertCostFromSystemCurrencyToForeignCurrency
                Me.InvoiceAndFileInfo.CheckIfCurrencyNeedsConversion()
                If Me.InvoiceAndFileInfo.m_foreignCost IsNot Nothing Then
                    drNewRecord.Item("Foreign_Currency_Cost") = Me.InvoiceAndFileInfo.m_foreignCost.Value
                End If
                drNewRecord.Item("Cost") = Me.InvoiceAndFileInfo.m_localCost.GetValueOrDefault

                If timePart IsNot Nothing Then
                    datePart = DateAdd(DateInterval.Second, timePart.Value.TotalSeconds, datePart.Value)
                End If
                drNewRecord.Item("Charge_Date_and_Time") = datePart.Value

                ' Every row records which of the four charge types produced it.
                drNewRecord.Item("ChargeType") = Me.m_ChargeType

                ' The two data-usage charge types leave Call_Type unset.
                Select Case Me.m_ChargeType
                    Case DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges, DTO.Table.BilledAssignmentAccounts.ChargeType.BilledCharge
                        drNewRecord.Item("Call_Type") = Me.ProcessCallType(importedCallType)
                End Select

            End Sub
            ''' <summary>
            ''' Exact-match lookup in the template's call type mappings, falling back to the default
            ''' call type and then to the imported text.
            ''' </summary>
            Private Function ProcessCallType(ByVal dataItem As String) As String
                'Find the system call type by looking it up in the mapping table
                For Each callType In Me.TemplateManager.CallTypes
                    If callType.ImportCallType = dataItem Then
                        Return callType.SystemCallType
                    End If
                Next

                'If there was no mapping for this call type, check if there is a default call type.  If not, just enter the call type in SAM
                If Not String.IsNullOrEmpty(Me.TemplateManager.DefaultCallType) Then
                    Return Me.TemplateManager.DefaultCallType
                Else
                    Return dataItem
                End If
            End Function
            ''' <summary>
            ''' This table links rows to the file through VendorImportFileGUID, which is also the
            ''' column the total queries filter on.
            ''' </summary>
            Private Sub ProcessRow_ManageOtherFields(ByVal drNewRecord As DataRow)
                drNewRecord.Item("GUID") = Guid.NewGuid
                drNewRecord.Item("VendorImportFileGUID") = Me.InvoiceAndFileInfo.File.GUID
            End Sub

            ''' <summary>
            ''' System-currency total first, then the foreign total, both recomputed from the table
            ''' after loading.
            ''' </summary>
            Public Overrides Sub SetFileTotalImportCost()
                Me.SetFileSystemCurrencyTotalImportCost()
                Me.SetFileForeignCurrencyTotalImportCost()
            End Sub
            ''' <summary>
            ''' Sums Cost, with NULL counted as 0, over this file's charge rows; no rows gives 0.
            ''' </summary>
            Private Sub SetFileSystemCurrencyTotalImportCost()
                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
                Dim builder As CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" SUM(")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull("Cost", 0))
                builder.AddRawSQLText(") AS TotalCost")
                builder.AddFromClause()
                builder.AddRawSQLText("VendorInvoiceImportedCharge")
                builder.AddNoLock()
                builder.AddWhereClause()
                builder.AddSQLExpression("VendorImportFileGUID", "=", Me.InvoiceAndFileInfo.File.GUID, DbType.Guid)

                Using dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    Me.InvoiceAndFileInfo.File.EstimatedTotalCost = Utilities.ConvHelper.TryDecimal(dao.ExecutionManager.ExecuteScalar(dbCmd), 0)
                End Using
            End Sub
            ''' <summary>
            ''' Sums Foreign_Currency_Cost over this file's charge rows into the foreign estimate.
            ''' </summary>
            Private Sub SetFileForeignCurrencyTotalImportCost()
                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
                Dim builder As CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" SUM(")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull("Foreign_Currency_Cost", 0))
                builder.AddRawSQLText(") AS TotalCost")
                builder.AddFromClause()
                builder.AddRawSQLText("VendorInvoiceImportedCharge")
                builder.AddNoLock()
                builder.AddWhereClause()
                builder.AddSQLExpression("VendorImportFileGUID", "=", Me.InvoiceAndFileInfo.File.GUID, DbType.Guid)

                Using dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    Me.InvoiceAndFileInfo.File.EstimatedForeignCurrencyTotalCost = Utilities.ConvHelper.TryDecimal(dao.ExecutionManager.ExecuteScalar(dbCmd), 0)
                End Using
            End Sub
        End Class
#End Region

#Region " Call Import "
        ''' <summary>
        ''' Imports call records into the CallRecord table, where date and time may come from
        ''' separate columns and translated extensions keep the original number as
        ''' Commercial_Number.
        ''' </summary>
        Private Class CallRecordImport
            Inherits BulkImportTypeBase

#Region " Constructors "
            Public Sub New(ByVal p_templateManager As Template.VMITemplateManager, ByVal p_invoiceAndFile As InvoiceAndFile)
                MyBase.New(p_templateManager, p_invoiceAndFile)
            End Sub
#End Region

            ''' <summary>
            ''' Recomputes the file's local and foreign estimates from the CallRecord rows written
            ''' for this file.
            ''' </summary>
            Public Overrides Sub SetFileTotalImportCost()
                Me.SetFileSystemCurrencyTotalImportCost()
                Me.SetFileForeignCurrencyTotalImportCost()
            End Sub
            ''' <summary>
            ''' CallRecord rows are linked to the file through VendorMediaImportPrjFileGUID.
            ''' </summary>
            Private Sub SetFileSystemCurrencyTotalImportCost()
                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
                Dim builder As CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" SUM(")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull("Cost", 0))
                builder.AddRawSQLText(") AS TotalCost")
                builder.AddFromClause()
                builder.AddRawSQLText("CallRecord")
                builder.AddNoLock()
                builder.AddWhereClause()
                builder.AddSQLExpression("VendorMediaImportPrjFileGUID", "=", Me.InvoiceAndFileInfo.File.GUID, DbType.Guid)

                Using dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    Me.InvoiceAndFileInfo.File.EstimatedTotalCost = Utilities.ConvHelper.TryDecimal(dao.ExecutionManager.ExecuteScalar(dbCmd), 0)
                End Using
            End Sub
            Private Sub SetFileForeignCurrencyTotalImportCost()
                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
                Dim builder As CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" SUM(")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull("Foreign_Currency", 0))
                builder.AddRawSQLText(") AS TotalCost")
                builder.AddFromClause()
                builder.AddRawSQLText("CallRecord")
                builder.AddNoLock()
                builder.AddWhereClause()
                builder.AddSQLExpression("VendorMediaImportPrjFileGUID", "=", Me.InvoiceAndFileInfo.File.GUID, DbType.Guid)

                Using dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    Me.InvoiceAndFileInfo.File.EstimatedForeignCurrencyTotalCost = Utilities.ConvHelper.TryDecimal(dao.ExecutionManager.ExecuteScalar(dbCmd), 0)
                End Using
            End Sub

            ''' <summary>
            ''' Builds one CallRecord row. Date and time are read from separate columns and combined
            ''' later.
            ''' </summary>
            Public Overrides Sub ProcessRow_Data(ByVal importData As String)
                Dim rowData() As String = Me.DataSeparator.SplitRow(importData)
                If Me.IsRowExcluded(rowData) Then
                    Exit Sub
                End If

                Dim allCallColumns As List(Of Template.VMITemplateColumn) = Me.ResolveColumnMapping(rowData)
                Dim newRow As DataRow = Me.DtData.NewRow

                Dim callDate As Date? = Nothing
                Dim callTime As TimeSpan? = Nothing
                Dim localCost As Decimal? = Nothing
                Dim foreignCost As Decimal? = Nothing

                Dim callType As String = String.Empty

                For Each fileColumn In allCallColumns
                    Dim sImportvalue As String = Me.GetDataFromArray(rowData, fileColumn)
                    If String.IsNullOrEmpty(sImportvalue) Then
                        Continue For
                    End If
                    Select Case fileColumn.Column.RelatedColumnName
                        Case "Call_Date"
                            ' Only the date part of the parsed Call_Date value is kept here; a
                            ' later Call_Date column replaces an earlier one.
                            callDate = ProcessDateData(sImportvalue).recDate
                        Case "Call_Time"
                            ' The time may be Nothing when a numeric value is at or below the
                            ' threshold in ProcessDateData; then no time is added later.
                            callTime = ProcessDateData(sImportvalue).recTime
                        Case "Call_Type"
                            callType = callType & sImportvalue
                        Case "Cost"
                            localCost = Utilities.ConvHelper.TryDecimal(sImportvalue, 0)
                        Case "Foreign_Currency"
                            foreignCost = Utilities.ConvHelper.TryDecimal(sImportvalue, 0)
                        Case "Extension"
                            ' Values of several Extension columns are appended to build one number
                            ' before translation.
                            Dim buildNumber = Utilities.StringManip.ObjectToString(newRow(fileColumn.Column.RelatedColumnName))
                            sImportvalue = buildNumber & sImportvalue
                            Dim ExtNum As String
                            ' Unlike the other call importer, translation does not depend on
                            ' AllowCommercialNumber.
                            If DirectoryTranslator.m_ShouldTranslate Then
                                ExtNum = Me.DirectoryTranslator.TranslateNumber(sImportvalue)
                            Else
                                ExtNum = sImportvalue
                            End If
                            newRow(fileColumn.Column.RelatedColumnName) = ExtNum

                            'if the commercial number that came in from the file is different from the commercial number that came from the
                            'extension directory, the number that came in was a cellular number.  Add that value to the cell phone number field
                            If ExtNum <> sImportvalue Then
                                newRow.Item("Commercial_Number") = sImportvalue
                            End If

                        ' Any other column appends to the row's existing value.
                        Case Else
                            Dim buildNumber = Utilities.StringManip.ObjectToString(newRow(fileColumn.Column.RelatedColumnName))
                            sImportvalue = buildNumber & sImportvalue
                            newRow(fileColumn.Column.RelatedColumnName) = sImportvalue
                    End Select
                Next

                ' Special fields before other fields, then the row joins the current block.
                Me.ProcessRow_ManageSpecialFields(newRow, callType, callDate, callTime, localCost, foreignCost)
                Me.ProcessRow_ManageOtherFields(newRow)

                Me.DtData.Rows.Add(newRow)
            End Sub
            ''' <summary>
            ''' Same as the other importers, and also records whether the row was priced.
            ''' </summary>
            Private Sub ProcessRow_ManageSpecialFields(ByVal drNewRecord As DataRow, ByVal importedCallType As String, ByVal datePart As Date?, ByVal timePart As TimeSpan?, ByVal localCost As Decimal?, ByVal foreignCost As Decimal?)
                If datePart Is Nothing Then
                    datePart = Me.InvoiceAndFileInfo.Invoice.InvoiceDate
                End If

                ' Convert foreign currency if needed
                Me.InvoiceAndFileInfo.m_localCost = localCost
                Me.InvoiceAndFileInfo.m_foreignCost = foreignCost
                Me.InvoiceAndFileInfo.m_convertCostFromSystemCurrencyToForeignCurrency = Me.TemplateManager.Template.ConvertCostFromSystemCurrencyToForeignCurrency
                Me.InvoiceAndFileInfo.CheckIfCurrencyNeedsConversion()
                If Me.InvoiceAndFileInfo.m_foreignCost IsNot Nothing Then
                    drNewRecord.Item("Foreign_Currency") = Me.InvoiceAndFileInfo.m_foreignCost.Value
                End If
                drNewRecord.Item("Cost") = Me.InvoiceAndFileInfo.m_localCost.GetValueOrDefault
                ' Is_Priced is True only when a local cost exists after the currency check; a file
                ' cost of 0 still counts as priced.
                drNewRecord.Item("Is_Priced") = Me.InvoiceAndFileInfo.m_localCost.HasValue

                If timePart IsNot Nothing Then
                    datePart = DateAdd(DateInterval.Second, timePart.Value.TotalSeconds, datePart.Value)
                End If
                ' The combined date and time are stored in Call_Date.
                drNewRecord.Item("Call_Date") = datePart.Value

                drNewRecord.Item("Call_Type") = Me.ProcessCallType(importedCallType)
            End Sub
            ''' <summary>
            ''' Sets the key, the cell phone flag from the template, a default duration of 0 and the
            ''' link to the file.
            ''' </summary>
            Private Sub ProcessRow_ManageOtherFields(ByVal drNewRecord As DataRow)
                drNewRecord.Item("GUID") = Guid.NewGuid
                ' Every row of the file gets the template's CellPhoneImport setting, whatever the
                ' row contains.
                drNewRecord.Item("Cell_Phone_Imported") = Me.TemplateManager.Template.CellPhoneImport
                'insert data for fields with the attribute
                Me.UpdateFieldIfCurrentlyNull(drNewRecord, "Duration", 0)
                drNewRecord.Item("VendorMediaImportPrjFileGUID") = Me.InvoiceAndFileInfo.File.GUID
            End Sub
            ''' <summary>
            ''' Maps the imported call type through the template's table, falling back to the
            ''' default call type and then to the raw text.
            ''' </summary>
            Private Function ProcessCallType(ByVal dataItem As String) As String
                'Find the system call type by looking it up in the mapping table
                For Each callType In Me.TemplateManager.CallTypes
                    If callType.ImportCallType = dataItem Then
                        Return callType.SystemCallType
                    End If
                Next

                'If there was no mapping for this call type, check if there is a default call type.  If not, just enter the call type in SAM
                If Not String.IsNullOrEmpty(Me.TemplateManager.DefaultCallType) Then
                    Return Me.TemplateManager.DefaultCallType
                Else
                    Return dataItem
                End If
            End Function
            ''' <summary>
            ''' Parses text with CDate, which follows the current culture. A result later than now
            ''' is moved back one year.
            ''' </summary>
            Private Shared Function ProcessCallDate(ByVal dataItem As String) As Date
                Dim d As Date = CDate(dataItem)
                If d > Now Then d = DateAdd(DateInterval.Year, -1, d)
                Return d
            End Function
            ''' <summary>
            ''' Turns a date value into a date and an optional time. Numbers are treated as OLE
            ''' Automation dates and text is parsed with ProcessCallDate. Shared, so the other
            ''' importers use it too.
            ''' </summary>
            Public Shared Function ProcessDateData(ByVal data As String) As cleanDateTime
                Dim cleanDateTime As New cleanDateTime()
                If IsNumeric(data) Then
                    ' Numeric values at or below this threshold do not count as real dates.
                    Dim oaDateMin As Date = CDate("12/30/1900 11:59:59 AM")
                    Dim doubleDate As Double = Double.Parse(data)
                    ' The whole part counts days and the fraction is the time of day, so a value
                    ' ending in .25 gives a time of 06:00.
                    Dim myDate As Date = Date.FromOADate(doubleDate)
                    If myDate > oaDateMin Then
                        cleanDateTime.recDate = myDate
                        cleanDateTime.recTime = cleanDateTime.recDate.TimeOfDay
                    Else
                        ' Values at or below the threshold keep the threshold date and leave
                        ' recTime Nothing.
                        cleanDateTime.recDate = oaDateMin
                    End If
                    Return cleanDateTime
                Else
                    ' For text, the date keeps any time that was parsed, and recTime repeats that
                    ' time of day.
                    cleanDateTime.recDate = ProcessCallDate(data)
                    cleanDateTime.recTime = cleanDateTime.recDate.TimeOfDay
                    Return cleanDateTime
                End If

            End Function

            ''' <summary>
            ''' Holds a parsed date and an optional time; a Nothing recTime tells "no time" apart
            ''' from midnight.
            ''' </summary>
            Public Class cleanDateTime
                Private dateValue As Date
                Private timeValue As TimeSpan?

                Public Property recDate() As Date
                    Get
                        Return dateValue
                    End Get
                    Set(ByVal value As Date)
                        dateValue = value
                    End Set
                End Property

                Public Property recTime() As TimeSpan?
                    Get
                        Return timeValue
                    End Get
                    Set(ByVal value As TimeSpan?)
                        timeValue = value
                    End Set
                End Property

            End Class

            ''' <summary>
            ''' The CallRecord schema defines both the DataTable columns and the bulk-copy
            ''' destination.
            ''' </summary>
            Protected Overrides Function GetBulkImportSchema() As Utilities.IClsDataDefinition
                Return New Schema.CallRecord
            End Function

        End Class
#End Region

#Region " EquipmentAndServiceImport "
        ''' <summary>
        ''' Imports vendor equipment and service charges as assigned-item rows. Each row is resolved
        ''' to a billed assignment, a site, a billable cost with its type, and a billable item,
        ''' loading or creating records as needed. Costs go into one-time or recurring columns by
        ''' import mode or type-of-service override.
        ''' </summary>
        Private Class EquipmentAndServiceImport
            Inherits BulkImportTypeBase

            ''' <summary>
            ''' Names of the two cost columns in the bulk-copy table; FnCostToUpdate holds one of
            ''' them.
            ''' </summary>
            Private Const FnRecurringCost As String = "Adjusted_Recurring_Cost"
            Private Const FnOneTimeCost As String = "Adjusted_One_Time_Cost"

            ''' <summary>
            ''' These caches live for the whole import, so costs, types and items looked up once are
            ''' reused for every later row.
            ''' </summary>
            Private BillableCostByNameDict As Dictionary(Of String, Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            Private BillableCostTypeDict As Dictionary(Of Guid, Unique.DTO.Table.EquipmentServiceType.DTOBasic)
            Private BillableCostDict As Dictionary(Of Guid, Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            Private BillableItemDict As Dictionary(Of Guid, Unique.DTO.Table.EquipmentServiceItem.DTOBasic)

            ''' <summary>
            ''' Sites found for billed assignments and for order or ticket numbers, cached so each
            ''' is loaded at most once.
            ''' </summary>
            Private BillingAssignSiteGUIDDict As Dictionary(Of Guid, Guid)
            Private WOSiteGUIDDict As Dictionary(Of String, Guid)
            ''' <summary>
            ''' Billed assignments loaded by directory number or order number, keyed by that text
            ''' and shared by both kinds of lookup.
            ''' </summary>
            Private LstBilledAssignmentDict As Dictionary(Of String, List(Of Unique.DTO.Table.BilledAssignment.DTOBasic))
            ''' <summary>
            ''' True when any type of service has a nonzero import override; when False,
            ''' DetermineChargeTypeOverride returns None without further lookups.
            ''' </summary>
            Private Property HasTypeOfServiceOverride As Boolean
            Private Property DictTypeOfService As Dictionary(Of Guid, Unique.DTO.Table.TypeOfService.DTOBasic)

            ''' <summary>
            ''' Install and delete dates worked out once from the invoice date by
            ''' Initialize_ObjectInfo; DeleteDate is Object so it can hold DBNull for one-time
            ''' charges.
            ''' </summary>
            Private Property InstallDate As Date
            Private Property DeleteDate As Object
            Private Property RecurringDeleteDate As Date
            Private Property OneTimeDeleteDate As Object
            ''' <summary>
            ''' Instance-wide flag set by whichever one-time or recurring cost column was read last.
            ''' A row with no such column keeps the previous row's value.
            ''' </summary>
            Private Property ImportedOneTimeCost As Boolean

#Region "Define DB Commands"
            Private Property CmdWOTTLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of DTO.Table.WorkOrderMain.DTOBasic)
            Private Property CmdBilledAssnLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.BilledAssignment.DTOBasic)
            Private Property CmdCostLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            Private Property CmdEquipmentLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            Private Property CmdVendorEquipmentLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            Private Property CmdTypeLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.EquipmentServiceType.DTOBasic)
            Private Property CmdItemLookup As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
            Private Property CmdNewItem As CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
            Private Property CmdUpdateItem As CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
            Private Property CmdCreateBillableCost As CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
            Private Property CmdSiteFromBilledAssignmentAccount As SiteFromBilledAssignmentAccountCommand
            Private Property CmdBillableItem As BillableItemCommand

            ''' <summary>
            ''' The billed assignment lookup searches Item_Number_or_Name and is used for both
            ''' directory numbers and order numbers; the work order lookup searches Order_Number.
            ''' </summary>
            Private Sub Initialize_DbCommands()

                Me.CmdWOTTLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.WorkOrderMain.DTOBasic)
                Me.CmdWOTTLookup.SearchStringFieldName = "Order_Number"
                Me.CmdBilledAssnLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.BilledAssignment.DTOBasic)
                Me.CmdBilledAssnLookup.SearchStringFieldName = "Item_Number_or_Name"
                Me.CmdCostLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)

                Me.CmdVendorEquipmentLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Me.CmdVendorEquipmentLookup.SearchStringFieldName = "Vendor_Equipment_Name"
                Me.CmdEquipmentLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Me.CmdEquipmentLookup.SearchStringFieldName = "Equipment_or_Service_Name"
                Me.CmdTypeLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.EquipmentServiceType.DTOBasic)
                Me.CmdItemLookup = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
                Me.CmdNewItem = New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
                Me.CmdUpdateItem = New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of Unique.DTO.Table.EquipmentServiceItem.DTOBasic)
                Me.CmdCreateBillableCost = New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Me.CmdSiteFromBilledAssignmentAccount = New SiteFromBilledAssignmentAccountCommand()
                Me.CmdBillableItem = New BillableItemCommand
            End Sub

            ''' <summary>
            ''' Releases the base bulk-copy resources, then disposes and clears every command
            ''' created in Initialize_DbCommands.
            ''' </summary>
            Protected Overrides Sub DoDispose()
                MyBase.DoDispose()
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdWOTTLookup)
                Me.CmdWOTTLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdBilledAssnLookup)
                Me.CmdBilledAssnLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdCostLookup)
                Me.CmdCostLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdVendorEquipmentLookup)
                Me.CmdVendorEquipmentLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdEquipmentLookup)
                Me.CmdEquipmentLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdTypeLookup)
                Me.CmdTypeLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdItemLookup)
                Me.CmdItemLookup = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdNewItem)
                Me.CmdNewItem = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdUpdateItem)
                Me.CmdUpdateItem = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdCreateBillableCost)
                Me.CmdCreateBillableCost = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdSiteFromBilledAssignmentAccount)
                Me.CmdSiteFromBilledAssignmentAccount = Nothing
                Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.CmdBillableItem)
                Me.CmdBillableItem = Nothing
            End Sub
#End Region


            ''' <summary>
            ''' Values read from one file row before any lookups run; Quantity starts at 1 and the
            ''' cost fields stay Nothing when their columns are absent.
            ''' </summary>
            Private Class ProcessData
                Public Property DirectoryNumber As String
                Public Property VendorEquipmentName As String
                Public Property EquipmentName As String
                Public Property Cost As Decimal?
                Public Property ForeignCurrencyCost As Decimal?
                Public Property ImportedForeignCurrencyOneTimeCost As Decimal?
                Public Property ImportedForeignCurrencyRecurringCost As Decimal?
                Public Property Location As String
                Public Property Notes As String
                Public Property Quantity As Decimal
                Public Property OrderTicketNumber As String

            End Class
            ''' <summary>
            ''' The billable cost, its type and the item that one row resolves to.
            ''' </summary>
            Private Class BillableCostInfo
                Public Property BillableCost As Unique.DTO.Table.EquipmentServiceMain.DTOBasic
                Public Property BillableCostType As Unique.DTO.Table.EquipmentServiceType.DTOBasic
                Public Property BillableItem As Unique.DTO.Table.EquipmentServiceItem.DTOBasic

                ''' <summary>
                ''' Needs BillableCostType to be set; GetBillableCostInfo fills it before reading
                ''' this.
                ''' </summary>
                Public ReadOnly Property InventoryPolicy As DTO.Table.EquipmentServiceType.InventoryPolicy
                    Get
                        Return Me.BillableCostType.InventoryPolicy
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Set by the factory; decides the default cost column and the install and delete
            ''' dates.
            ''' </summary>
            Private Property IsRecurringCharge As Boolean
            ''' <summary>
            ''' Initialize runs after the base constructor, so the DataTable and bulk copy already
            ''' exist.
            ''' </summary>
            Public Sub New(ByVal p_templateManager As Template.VMITemplateManager, ByVal p_invoiceAndFile As InvoiceAndFile, ByVal p_isRecurringCharge As Boolean)
                MyBase.New(p_templateManager, p_invoiceAndFile)
                Me.IsRecurringCharge = p_isRecurringCharge
                Me.Initialize()
            End Sub


            Private Sub Initialize()
                Me.Initialize_ObjectInfo()
                Me.Initialize_DbCommands()
            End Sub
            ''' <summary>
            ''' Works out the install and delete dates from the invoice date, creates the caches and
            ''' loads every type of service once.
            ''' </summary>
            Private Sub Initialize_ObjectInfo()
                Dim invoicedate As Date = Me.InvoiceAndFileInfo.Invoice.InvoiceDate.Date
                Me.OneTimeDeleteDate = DBNull.Value
                ' For an invoice dated the 17th, a recurring charge gets an install date of the
                ' 1st and a delete date of that month's last day, while a one-time charge is
                ' installed on the 17th with no delete date.
                Me.RecurringDeleteDate = Utilities.DateTimeManip.GetMonthLastDay(invoicedate)
                If (Me.IsRecurringCharge) Then
                    Me.InstallDate = Utilities.DateTimeManip.GetMonthFirstDay(invoicedate)
                    Me.DeleteDate = Me.RecurringDeleteDate
                    Me.FnCostToUpdate = FnRecurringCost
                Else
                    Me.InstallDate = invoicedate
                    Me.DeleteDate = Me.OneTimeDeleteDate
                    Me.FnCostToUpdate = FnOneTimeCost
                End If

                Me.BillableCostByNameDict = New Dictionary(Of String, Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Me.BillableCostTypeDict = New Dictionary(Of Guid, Unique.DTO.Table.EquipmentServiceType.DTOBasic)
                Me.BillableCostDict = New Dictionary(Of Guid, Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Me.BillableItemDict = New Dictionary(Of Guid, Unique.DTO.Table.EquipmentServiceItem.DTOBasic)

                Me.BillingAssignSiteGUIDDict = New Dictionary(Of Guid, Guid)
                Me.WOSiteGUIDDict = New Dictionary(Of String, Guid)

                LstBilledAssignmentDict = New Dictionary(Of String, List(Of [DTO].Table.BilledAssignment.DTOBasic))

                Dim LstTypeOfService As List(Of DTO.Table.TypeOfService.DTOBasic)
                ' All types of service are loaded once so per-row override checks need no queries.
                Using CmdRetrieveAllTypeOfService As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of DTO.Table.TypeOfService.DTOBasic)
                    LstTypeOfService = CmdRetrieveAllTypeOfService.LoadAll
                    Me.DictTypeOfService = New Dictionary(Of Guid, DTO.Table.TypeOfService.DTOBasic)
                    For Each basServiceType In LstTypeOfService
                        Me.DictTypeOfService.Add(basServiceType.GUID, basServiceType)
                        ' One nonzero override is enough to switch on the per-row override checks.
                        If basServiceType.ImportChargeTypeOverride.GetValueOrDefault(0) <> 0 Then
                            Me.HasTypeOfServiceOverride = True
                        End If
                    Next
                End Using

            End Sub

            ''' <summary>
            ''' Reads one row into ProcessData, spreads the costs per unit, rounds them, sets the
            ''' shared currency fields and builds the row. Any column not handled here stops the
            ''' import.
            ''' </summary>
            Public Overrides Sub ProcessRow_Data(ByVal importData As String)
                Dim rowData() As String = Me.DataSeparator.SplitRow(importData)
                If Me.IsRowExcluded(rowData) Then
                    Exit Sub
                End If

                Dim myProcessData As New EquipmentAndServiceImport.ProcessData
                ' A row without a Quantity column counts as one unit.
                myProcessData.Quantity = 1
                Dim allColumns As List(Of Template.VMITemplateColumn) = Me.ResolveColumnMapping(rowData)
                For Each fileColumn In allColumns
                    Dim sImportvalue As String = Me.GetDataFromArray(rowData, fileColumn)
                    If String.IsNullOrEmpty(sImportvalue) Then
                        Continue For
                    End If
                    Select Case fileColumn.Column.RelatedColumnName
                        Case "Directory_Number"
                            ' Directory numbers are translated when the translator is enabled,
                            ' with no AllowCommercialNumber check.
                            If DirectoryTranslator.m_ShouldTranslate Then
                                myProcessData.DirectoryNumber = DirectoryTranslator.TranslateNumber(sImportvalue)
                            Else
                                myProcessData.DirectoryNumber = sImportvalue
                            End If
                        Case "Vendor_Equipment_Name"
                            myProcessData.VendorEquipmentName = sImportvalue
                        Case "Equipment_or_Service_Name"
                            myProcessData.EquipmentName = sImportvalue
                        ' Sets the cost and marks the import as one-time. A Recurring_Cost column
                        ' later in the mapping would replace both.
                        Case "One_Time_Cost"
                            myProcessData.Cost = CDec(sImportvalue)
                            Me.ImportedOneTimeCost = True
                        Case "Recurring_Cost"
                            myProcessData.Cost = CDec(sImportvalue)
                            Me.ImportedOneTimeCost = False
                        Case "Foreign_Currency"
                            myProcessData.ForeignCurrencyCost = CDec(sImportvalue)

                        Case "Location"
                            myProcessData.Location = sImportvalue
                        Case "Notes"
                            myProcessData.Notes = sImportvalue
                        Case "Quantity"
                            myProcessData.Quantity = CDec(sImportvalue)
                        Case "Imported_Foreign_Currency_One_Time_Cost"
                            myProcessData.ImportedForeignCurrencyOneTimeCost = CDec(sImportvalue)
                            Me.ImportedOneTimeCost = True
                        Case "Imported_Foreign_Currency_Recurring_Cost"
                            myProcessData.ImportedForeignCurrencyRecurringCost = CDec(sImportvalue)
                            Me.ImportedOneTimeCost = False
                        Case "Order_Number"
                            myProcessData.OrderTicketNumber = sImportvalue
                        Case Else
                            ' This importer accepts only the listed fields, so a mapping to any
                            ' other column stops the import with this error.
                            Throw New ApplicationException("Unrecognized import field, " & fileColumn.Column.RelatedColumnName)
                    End Select
                Next

                ' File costs are totals for the line and are turned into per-unit costs, for
                ' example 30 over quantity 3 gives 10. The total queries multiply by Quantity
                ' again. Quantities of 1 or less are not divided.
                If myProcessData.Quantity > 1 Then
                    myProcessData.Cost = myProcessData.Cost / myProcessData.Quantity
                    myProcessData.ImportedForeignCurrencyOneTimeCost = myProcessData.ImportedForeignCurrencyOneTimeCost / myProcessData.Quantity
                    myProcessData.ImportedForeignCurrencyRecurringCost = myProcessData.ImportedForeignCurrencyRecurringCost / myProcessData.Quantity
                    myProcessData.ForeignCurrencyCost = myProcessData.ForeignCurrencyCost / myProcessData.Quantity
                End If
                ' Rounding is applied after division, so per-unit values carry the invoice's
                ' rounding.
                myProcessData.Cost = Me.InvoiceAndFileInfo.ApplyRounding(myProcessData.Cost)
                myProcessData.ImportedForeignCurrencyOneTimeCost = Me.InvoiceAndFileInfo.ApplyRounding(myProcessData.ImportedForeignCurrencyOneTimeCost)
                myProcessData.ImportedForeignCurrencyRecurringCost = Me.InvoiceAndFileInfo.ApplyRounding(myProcessData.ImportedForeignCurrencyRecurringCost)
                myProcessData.ForeignCurrencyCost = Me.InvoiceAndFileInfo.ApplyRounding(myProcessData.ForeignCurrencyCost)
                Me.InvoiceAndFileInfo.m_localCost = myProcessData.Cost
                Me.InvoiceAndFileInfo.m_convertCostFromSystemCurrencyToForeignCurrency = TemplateManager.Template.ConvertCostFromSystemCurrencyToForeignCurrency
                ' Cleared for each row so a foreign cost from the previous row cannot carry over.
                Me.InvoiceAndFileInfo.m_foreignCost = Nothing

                ' Imported one-time foreign cost comes first, then imported recurring foreign
                ' cost, then the plain Foreign_Currency value.
                If myProcessData.ImportedForeignCurrencyOneTimeCost IsNot Nothing Then
                    Me.InvoiceAndFileInfo.m_importedForeignCost = myProcessData.ImportedForeignCurrencyOneTimeCost
                    Me.InvoiceAndFileInfo.m_foreignCost = myProcessData.ImportedForeignCurrencyOneTimeCost
                ElseIf myProcessData.ImportedForeignCurrencyRecurringCost IsNot Nothing Then
                    Me.InvoiceAndFileInfo.m_foreignCost = myProcessData.ImportedForeignCurrencyRecurringCost
                    Me.InvoiceAndFileInfo.m_importedForeignRecurringCost = myProcessData.ImportedForeignCurrencyRecurringCost
                ElseIf myProcessData.ForeignCurrencyCost IsNot Nothing Then
                    Me.InvoiceAndFileInfo.m_foreignCost = myProcessData.ForeignCurrencyCost
                End If


                ' NewRecord reads m_foreignCost to work out the system cost before
                ' ProcessRowManageForeignCosts runs the currency check, so this order must stay.
                Dim drNewRecord As DataRow = Me.NewRecord(myProcessData)
                ProcessRowManageForeignCosts(drNewRecord)
                Me.DtData.Rows.Add(drNewRecord)

            End Sub

            ''' <summary>
            ''' After the currency check, the foreign cost is written to the one-time or recurring
            ''' foreign column according to the instance-wide ImportedOneTimeCost flag.
            ''' </summary>
            Private Sub ProcessRowManageForeignCosts(drNewRecord As DataRow)

                Me.InvoiceAndFileInfo.CheckIfCurrencyNeedsConversion()

                If Me.InvoiceAndFileInfo.m_foreignCost IsNot Nothing Then
                    If ImportedOneTimeCost Then
                        drNewRecord("Imported_Foreign_Currency_One_Time_Cost") = Me.InvoiceAndFileInfo.m_foreignCost.Value
                    Else
                        drNewRecord("Imported_Foreign_Currency_Recurring_Cost") = Me.InvoiceAndFileInfo.m_foreignCost.Value
                    End If
                End If

            End Sub

            ''' <summary>
            ''' The system total runs first because it also writes a converted foreign total, which
            ''' the foreign total query then replaces.
            ''' </summary>
            Public Overrides Sub SetFileTotalImportCost()
                Me.SetFileSystemCurrencyTotalImportCost()
                Me.SetFileForeignCurrencyTotalImportCost()
            End Sub
            ''' <summary>
            ''' Totals the file's rows from the detail view as one-time cost times quantity plus
            ''' recurring cost times quantity, with NULLs counted as 0.
            ''' </summary>
            Public Sub SetFileSystemCurrencyTotalImportCost()
                Dim bas As Schema.View.VendorInvoiceEquipmentServiceDetailSingle
                bas = New Schema.View.VendorInvoiceEquipmentServiceDetailSingle

                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
                Dim builder As CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" SUM(")
                ' A row with one-time cost 10, recurring 0 and quantity 3 adds 30 to the total.
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.One_Time_Cost), 0))
                builder.AddRawSQLText(" * ")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.Quantity), 0))
                builder.AddRawSQLText(" + ")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.Recurring_Cost), 0))
                builder.AddRawSQLText(" * ")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.Quantity), 0))
                builder.AddRawSQLText(") AS TotalCost")
                builder.AddFromClause()
                builder.AddRawSQLText(bas.ViewName)
                builder.AddNoLock()
                builder.AddWhereClause()
                builder.AddSQLExpression(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.VendorInvoiceFileGUID), "=", Me.InvoiceAndFileInfo.File.GUID, DbType.Guid)

                Using dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    Dim importTotal = Utilities.ConvHelper.TryDecimal(dao.ExecutionManager.ExecuteScalar(dbCmd), Decimal.Zero)
                    Me.InvoiceAndFileInfo.File.EstimatedTotalCost = importTotal

                    ' With an exchange rate, the rate's effective date is set to the invoice date
                    ' before the system total is converted into a foreign estimate.
                    If Me.InvoiceAndFileInfo.ExchangeRate IsNot Nothing Then
                        Me.InvoiceAndFileInfo.ExchangeRate.EffectiveDate = Me.InvoiceAndFileInfo.Invoice.InvoiceDate
                        Me.InvoiceAndFileInfo.File.EstimatedForeignCurrencyTotalCost = Me.InvoiceAndFileInfo.ExchangeRate.ConvertSystemCurrencyToForeign(importTotal)
                    End If
                End Using
            End Sub
            ''' <summary>
            ''' Totals the imported foreign one-time and recurring costs times quantity and stores
            ''' the result as the file's foreign estimate.
            ''' </summary>
            Private Sub SetFileForeignCurrencyTotalImportCost()
                Dim bas As Schema.View.VendorInvoiceEquipmentServiceDetailSingle
                bas = New Schema.View.VendorInvoiceEquipmentServiceDetailSingle

                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
                Dim builder As CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" SUM(")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.Imported_Foreign_Currency_One_Time_Cost), 0))
                builder.AddRawSQLText(" * ")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.Quantity), 0))
                builder.AddRawSQLText(" + ")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.Imported_Foreign_Currency_Recurring_Cost), 0))
                builder.AddRawSQLText(" * ")
                builder.AddRawSQLText(CoreBase.Root.DAOCore.DAOSqlFunction.ReturnIsNull(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.Quantity), 0))
                builder.AddRawSQLText(") AS TotalCost")
                builder.AddFromClause()
                builder.AddRawSQLText(bas.ViewName)
                builder.AddNoLock()
                builder.AddWhereClause()
                builder.AddSQLExpression(bas.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.VendorInvoiceFileGUID), "=", Me.InvoiceAndFileInfo.File.GUID, DbType.Guid)

                Using dbCmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    Dim importTotal = Utilities.ConvHelper.TryDecimal(dao.ExecutionManager.ExecuteScalar(dbCmd), Decimal.Zero)
                    ' The total is also stored in the one-time or the recurring imported foreign
                    ' field, chosen by the flag left by the last row read.
                    If Me.ImportedOneTimeCost Then
                        Me.InvoiceAndFileInfo.m_importedForeignCost = importTotal
                    Else
                        Me.InvoiceAndFileInfo.m_importedForeignRecurringCost = importTotal
                    End If
                    Me.InvoiceAndFileInfo.File.EstimatedForeignCurrencyTotalCost = importTotal
                End Using
            End Sub
            ''' <summary>
            ''' The cost column used when no type-of-service override applies; set in
            ''' Initialize_ObjectInfo.
            ''' </summary>
            Private Property FnCostToUpdate As String
            ''' <summary>
            ''' Builds the assigned-item row. It finds the billed assignment and site, resolves the
            ''' cost and item (which may insert or update records), converts costs if needed and
            ''' writes costs and dates according to the charge type override.
            ''' </summary>
            Private Function NewRecord(ByVal rowData As ProcessData) As DataRow
                Dim newRow As DataRow = Me.DtData.NewRow
                ' Throws when no billed assignment matches, so nothing is inserted for a row that
                ' cannot be linked.
                Dim billedAssnGUID As Guid = Me.GetBilledAssnGuid(rowData)

                newRow.Item("GUID") = Guid.NewGuid
                newRow.Item("BilledAssignmentGUID") = billedAssnGUID
                newRow.Item("VendorMediaImportPrjFileGUID") = Me.InvoiceAndFileInfo.File.GUID

                Dim billingAssignSiteGUID As Guid
                ' The site comes from the open account of the billed assignment and is cached per
                ' billed assignment GUID.
                If Me.BillingAssignSiteGUIDDict.Keys.Contains(billedAssnGUID) Then
                    billingAssignSiteGUID = Me.BillingAssignSiteGUIDDict(billedAssnGUID)
                Else
                    billingAssignSiteGUID = Me.CmdSiteFromBilledAssignmentAccount.LoadSite(billedAssnGUID)
                    Me.BillingAssignSiteGUIDDict.Add(billedAssnGUID, billingAssignSiteGUID)
                End If
                ' m_siteGUIDofWOTT is cleared for each row and only set when this row goes through
                ' the order or ticket lookup.
                If billingAssignSiteGUID = Guid.Empty AndAlso Me.m_siteGUIDofWOTT <> Guid.Empty Then billingAssignSiteGUID = Me.m_siteGUIDofWOTT


                ' May create a billable cost or item, or lower an item's available quantity,
                ' before the row itself is written.
                Dim relatedCostInfo As EquipmentAndServiceImport.BillableCostInfo = Me.GetBillableCostInfo(rowData, billingAssignSiteGUID)
                newRow.Item("EquipmentServiceItemGUID") = relatedCostInfo.BillableItem.GUID
                newRow.Item("Quantity") = rowData.Quantity

                If rowData.Cost IsNot Nothing Then
                    'If a non-zero value (from the import file) has been assigned to the costOneTime variable, this is an 
                    'invoice which imports local costs only.  Here we are importing and converting to foreign currency,
                    If Me.InvoiceAndFileInfo.ExchangeRate IsNot Nothing AndAlso Not Me.TemplateManager.Template.ConvertCostFromSystemCurrencyToForeignCurrency Then
                        ' With an exchange rate and a template that does not convert system costs
                        ' to foreign, the file cost is taken as foreign and converted to system
                        ' currency, then rounded.
                        rowData.Cost = Me.InvoiceAndFileInfo.ApplyRounding(Me.InvoiceAndFileInfo.ExchangeRate.ConvertForeignCurrencyToSystem(rowData.Cost.Value))
                    End If
                ElseIf Me.InvoiceAndFileInfo.m_foreignCost IsNot Nothing Then
                    'Here we are only importing and not converting to local currency
                    'here, we check that the system currencies and symbols are both defined on the invoice    
                    'Add error to error log if conversion data is not provided in the invoice

                    Me.ThrowErrorIfNoExhcangeRate()
                    'We converting the new import to system currency for updating the BilledAssignment
                    rowData.Cost = Me.InvoiceAndFileInfo.ApplyRounding(Me.InvoiceAndFileInfo.ExchangeRate.ConvertForeignCurrencyToSystem(Me.InvoiceAndFileInfo.m_foreignCost.Value))
                End If

                ' None keeps the mode chosen in the constructor; the other two force the cost
                ' column and delete date whatever the import mode.
                Select Case Me.DetermineChargeTypeOverride(relatedCostInfo)
                    Case DTO.Table.TypeOfService.ImportChargeTypeOverride.None
                        If rowData.Cost IsNot Nothing Then
                            If Me.FnCostToUpdate = FnOneTimeCost Then
                                newRow(FnRecurringCost) = 0
                            ElseIf Me.FnCostToUpdate = FnRecurringCost Then
                                newRow(FnOneTimeCost) = 0
                            End If
                            newRow(Me.FnCostToUpdate) = rowData.Cost.Value
                        End If

                        newRow.Item("Install_Date") = Me.InstallDate
                        newRow.Item("Delete_Date") = Me.DeleteDate
                    ' Always_Import_as_Recurring sets the recurring cost and the month-end delete
                    ' date, but keeps the constructor's install date; on a one-time import that is
                    ' still the invoice date.
                    Case DTO.Table.TypeOfService.ImportChargeTypeOverride.Always_Import_as_Recurring
                        If rowData.Cost IsNot Nothing Then
                            newRow(FnRecurringCost) = rowData.Cost.Value
                            newRow(FnOneTimeCost) = 0
                        End If

                        newRow.Item("Install_Date") = Me.InstallDate
                        newRow.Item("Delete_Date") = Me.RecurringDeleteDate
                    ' Always_Import_as_One__Time sets the one-time cost and writes DBNull as the
                    ' delete date.
                    Case DTO.Table.TypeOfService.ImportChargeTypeOverride.Always_Import_as_One__Time
                        If rowData.Cost IsNot Nothing Then
                            newRow(FnOneTimeCost) = rowData.Cost.Value
                            newRow(FnRecurringCost) = 0
                        End If

                        newRow.Item("Install_Date") = Me.InstallDate
                        newRow.Item("Delete_Date") = Me.OneTimeDeleteDate
                End Select

                ' Location and Notes are set only when provided, so empty values leave the columns
                ' NULL.
                If Not String.IsNullOrEmpty(rowData.Location) Then
                    newRow.Item("Location") = rowData.Location
                End If

                If Not String.IsNullOrEmpty(rowData.Notes) Then
                    newRow.Item("Notes") = rowData.Notes
                End If

                Return newRow
            End Function
            ''' <summary>
            ''' Returns the override for the row's type of service, or None when overrides are off,
            ''' no type of service can be found or the type has no override value.
            ''' </summary>
            Private Function DetermineChargeTypeOverride(relatedCostInfo As EquipmentAndServiceImport.BillableCostInfo) As DTO.Table.TypeOfService.ImportChargeTypeOverride
                If Not Me.HasTypeOfServiceOverride Then
                    Return DTO.Table.TypeOfService.ImportChargeTypeOverride.None
                End If

                Dim guidTypeOfService As Guid
                ' The cost record's own type of service takes precedence over the default one on
                ' its cost type.
                If relatedCostInfo.BillableCost.TypeOfServiceGUID IsNot Nothing Then
                    guidTypeOfService = relatedCostInfo.BillableCost.TypeOfServiceGUID.Value
                ElseIf relatedCostInfo.BillableCostType.DefaultTypeOfServiceGUID IsNot Nothing Then
                    guidTypeOfService = relatedCostInfo.BillableCostType.DefaultTypeOfServiceGUID.Value
                Else
                    Return DTO.Table.TypeOfService.ImportChargeTypeOverride.None
                End If

                Dim basTypeOfService As DTO.Table.TypeOfService.DTOBasic = Nothing
                ' A GUID not among the types loaded at startup counts as no override.
                If Not Me.DictTypeOfService.TryGetValue(guidTypeOfService, basTypeOfService) Then
                    Return DTO.Table.TypeOfService.ImportChargeTypeOverride.None
                ElseIf basTypeOfService.ImportChargeTypeOverride.HasValue Then
                    Return basTypeOfService.ImportChargeTypeOverride.Value
                Else
                    Return DTO.Table.TypeOfService.ImportChargeTypeOverride.None
                End If
            End Function

            ''' <summary>
            ''' Stops the row when a foreign-only cost must be converted but the invoice has no
            ''' exchange rate.
            ''' </summary>
            Private Sub ThrowErrorIfNoExhcangeRate()
                If Me.InvoiceAndFileInfo.ExchangeRate Is Nothing Then
                    Throw New Utilities.UniqueException("When importing with foreign currency, the exchange rate must be provided in the invoice record.")
                End If
            End Sub

            ''' <summary>
            ''' Searches in three passes and returns the first match: active Camera or Equipment
            ''' records, then the same types including deleted ones, then active VorNDir or
            ''' ConnectCharge records. Within a pass, list order decides.
            ''' </summary>
            Private Function GetBilledAssnGuid_FindRecord(rowData As EquipmentAndServiceImport.ProcessData, allBilledAssn As List(Of Unique.DTO.Table.BilledAssignment.DTOBasic)) As Guid?
                For Each billed In allBilledAssn
                    If CheckItemTypeRecord(billed, Unique.DTO.Table.BilledAssignment.ItemType.Camera, False) Then
                        Return billed.GUID
                    ElseIf CheckItemTypeRecord(billed, Unique.DTO.Table.BilledAssignment.ItemType.Equipment, False) Then
                        Return billed.GUID
                    End If
                Next

                ' The second pass accepts deleted Camera or Equipment records, so a deleted one
                ' still wins over an active VorNDir or ConnectCharge record.
                For Each billed In allBilledAssn
                    If CheckItemTypeRecord(billed, Unique.DTO.Table.BilledAssignment.ItemType.Camera, True) Then
                        Return billed.GUID
                    ElseIf CheckItemTypeRecord(billed, Unique.DTO.Table.BilledAssignment.ItemType.Equipment, True) Then
                        Return billed.GUID
                    End If
                Next


                ' Deleted VorNDir or ConnectCharge records are never accepted.
                For Each billed In allBilledAssn
                    If CheckItemTypeRecord(billed, Unique.DTO.Table.BilledAssignment.ItemType.VorNDir, False) Then
                        Return billed.GUID
                    ElseIf CheckItemTypeRecord(billed, Unique.DTO.Table.BilledAssignment.ItemType.ConnectCharge, False) Then
                        Return billed.GUID
                    End If
                Next
                ' Nothing lets the caller go on to the order or ticket number lookup.
                Return Nothing
            End Function
            ''' <summary>
            ''' Tries the directory number first, then the order or ticket number. It throws when
            ''' neither gives a billed assignment. As a side effect it sets m_siteGUIDofWOTT when
            ''' the order path is taken.
            ''' </summary>
            Private Function GetBilledAssnGuid(ByVal rowData As ProcessData) As Guid
                Dim allBilledAssn As List(Of Unique.DTO.Table.BilledAssignment.DTOBasic)
                Dim billedAssnGuid As Guid?
                ' Reset for each row so a work order site from an earlier row is never used.
                Me.m_siteGUIDofWOTT = Guid.Empty
                If Not String.IsNullOrEmpty(rowData.DirectoryNumber) Then
                    ' Lists are cached by number text; an empty list is cached too, so a number
                    ' with no match is not queried again.
                    If LstBilledAssignmentDict.Keys.Contains(rowData.DirectoryNumber) Then
                        allBilledAssn = LstBilledAssignmentDict(rowData.DirectoryNumber)
                    Else
                        allBilledAssn = CmdBilledAssnLookup.LoadAll(rowData.DirectoryNumber)
                        Me.LstBilledAssignmentDict.Add(rowData.DirectoryNumber, allBilledAssn)
                    End If
                    billedAssnGuid = GetBilledAssnGuid_FindRecord(rowData, allBilledAssn)
                    If billedAssnGuid.HasValue Then
                        Return billedAssnGuid.Value
                    End If
                End If

                ' The order path is taken only when the directory number was empty or found no
                ' matching record.
                If Not String.IsNullOrEmpty(rowData.OrderTicketNumber) Then
                    If Me.LstBilledAssignmentDict.Keys.Contains(rowData.OrderTicketNumber) Then
                        allBilledAssn = Me.LstBilledAssignmentDict(rowData.OrderTicketNumber)
                    Else
                        allBilledAssn = Me.CmdBilledAssnLookup.LoadAll(rowData.OrderTicketNumber)
                        Me.LstBilledAssignmentDict.Add(rowData.OrderTicketNumber, allBilledAssn)
                    End If
                    ' As of Jira Case CAIRS-2598 there should always be a WorkOrderSiteBilling record related to a WOTT Billing Assignment.
                    Me.GetSiteofWOTT(rowData.OrderTicketNumber)
                    'here we are hoping that the parts for the vendor service cost will have an order number blank
                    For Each billed In allBilledAssn
                        ' Only active Order_or_Trouble records are accepted here.
                        If Me.CheckItemTypeRecord(billed, Unique.DTO.Table.BilledAssignment.ItemType.Order_or_Trouble, False) Then
                            Return billed.GUID
                        End If
                    Next
                End If

                ' The message shows both values so the user can see which identifiers were tried.
                Throw New Utilities.UniqueException(String.Format("Could not find the related billing record for directory number or circuit, {0}. Also could not find the related billing record for Order or Trouble, {1}.", rowData.DirectoryNumber, rowData.OrderTicketNumber))

            End Function
            ''' <summary>
            ''' Returns True when the record has the given item type; with assignToDeleted False,
            ''' any record that has a DeleteDate is rejected first.
            ''' </summary>
            Private Function CheckItemTypeRecord(ByVal basDTO As Unique.DTO.Table.BilledAssignment.DTOBasic, ByVal itemTypecheck As Unique.DTO.Table.BilledAssignment.ItemType, ByVal assignToDeleted As Boolean) As Boolean

                If assignToDeleted Then
                    If basDTO.ItemType.Value = itemTypecheck Then
                        Return True
                    End If
                Else
                    If basDTO.DeleteDate.HasValue Then
                        Return False
                    End If
                    If basDTO.ItemType.Value = itemTypecheck Then
                        Return True
                    End If
                End If
                Return False

            End Function

            ''' <summary>
            ''' Site of the work order found through the order or ticket number for the current row;
            ''' Guid.Empty when the order path was not used.
            ''' </summary>
            Private m_siteGUIDofWOTT As Guid

            ''' <summary>
            ''' Loads the work order's site once per order or ticket number and stores it for
            ''' NewRecord to use when the account gives no site.
            ''' </summary>
            Private Sub GetSiteofWOTT(ByVal orderTicketNumber As String)
                Dim siteGUID As Guid
                If Me.WOSiteGUIDDict.Keys.Contains(orderTicketNumber) Then
                    siteGUID = Me.WOSiteGUIDDict(orderTicketNumber)
                Else
                    Dim basWorkOrder As Unique.DTO.Table.WorkOrderMain.DTOBasic
                    basWorkOrder = Me.CmdWOTTLookup.TryLoadFirst(orderTicketNumber)
                    siteGUID = basWorkOrder.SiteGUID
                    Me.WOSiteGUIDDict.Add(orderTicketNumber, siteGUID)
                End If

                Me.m_siteGUIDofWOTT = siteGUID
            End Sub
            ''' <summary>
            ''' Resolves the cost from the row's alternate mapping, the template's fixed cost or the
            ''' row's names, in that order. It then fills the cost type and finds or creates the
            ''' item according to the type's inventory policy.
            ''' </summary>
            Private Function GetBillableCostInfo(ByVal rowData As ProcessData, ByVal siteGUID As Guid) As EquipmentAndServiceImport.BillableCostInfo
                Dim myBillableCostInfo As EquipmentAndServiceImport.BillableCostInfo

                ' Alternate GUIDs are reset for each row in ResolveColumnMapping, so they only
                ' apply to rows that matched an alternate mapping.
                If Me.TemplateManager.AltBillableCostGuid <> Guid.Empty Then
                    myBillableCostInfo = Me.GetFixedEquipmentInfo(Me.TemplateManager.AltBillableCostGuid, Me.TemplateManager.AltBillableItemGuid)
                ElseIf Me.TemplateManager.FixedBillableCostGuid <> Guid.Empty Then
                    myBillableCostInfo = Me.GetFixedEquipmentInfo(Me.TemplateManager.FixedBillableCostGuid, Me.TemplateManager.FixedBillableItemGuid)
                    'If a cost record is not defined, load based on the import file:
                Else
                    myBillableCostInfo = Me.LoadBillableCostInfoFromRowData(rowData)
                End If

                ' Cost types are cached by GUID since many costs share one type.
                If Me.BillableCostTypeDict.Keys.Contains(myBillableCostInfo.BillableCost.EquipmentServiceTypeGUID) Then
                    myBillableCostInfo.BillableCostType = Me.BillableCostTypeDict(myBillableCostInfo.BillableCost.EquipmentServiceTypeGUID)
                Else
                    myBillableCostInfo.BillableCostType = Me.CmdTypeLookup.ForceLoadDataByGuid(myBillableCostInfo.BillableCost.EquipmentServiceTypeGUID)
                    Me.BillableCostTypeDict.Add(myBillableCostInfo.BillableCost.EquipmentServiceTypeGUID, myBillableCostInfo.BillableCostType)
                End If

                'Load or create the related billable item record:
                If myBillableCostInfo.BillableItem Is Nothing Then
                    ' Types that do not track quantity get a new item for every row, even when an
                    ' item already exists.
                    If myBillableCostInfo.InventoryPolicy = Unique.DTO.Table.EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
                        Me.CreateNewBillableItem(myBillableCostInfo, siteGUID)
                    Else
                        ' Other policies reuse an existing item for the cost and site through the
                        ' cached BillableItemCommand.
                        myBillableCostInfo.BillableItem = Me.CmdBillableItem.LoadBillableItem(myBillableCostInfo.BillableCost.GUID, siteGUID)

                        If myBillableCostInfo.BillableItem Is Nothing Then
                            Me.CreateNewBillableItem(myBillableCostInfo, siteGUID)
                        Else
                            If myBillableCostInfo.InventoryPolicy = Unique.DTO.Table.EquipmentServiceType.InventoryPolicy.Manage_Total_Quantity Then
                                ' The cached item object is shared between rows, so decrements add
                                ' up: 10 available and rows of 3 each give 7, then 4. Each change
                                ' is saved at once.
                                myBillableCostInfo.BillableItem.TotalQuantityAvailable = myBillableCostInfo.BillableItem.TotalQuantityAvailable.GetValueOrDefault(Decimal.Zero) - rowData.Quantity
                                Me.CmdUpdateItem.Update(myBillableCostInfo.BillableItem, myBillableCostInfo.BillableItem)
                            End If
                        End If
                    End If
                End If
                Return myBillableCostInfo
            End Function
            ''' <summary>
            ''' Inserts an Existing item for the cost with zero available quantity, at the site when
            ''' one is known, and generates its ID through the auto-number generator.
            ''' </summary>
            Private Sub CreateNewBillableItem(ByVal relatedCostInfo As EquipmentAndServiceImport.BillableCostInfo, ByVal siteGUID As Guid)
                Dim item = Me.CmdNewItem.NewDTO
                item.GUID = Guid.NewGuid
                item.EquipmentServiceMainGUID = relatedCostInfo.BillableCost.GUID
                If siteGUID <> Guid.Empty Then
                    item.SiteGUID = siteGUID
                End If

                ' The ID is built from the new item's GUID, the cost name and the item's property
                ' identifier and serial number as they stand on the new DTO.
                Dim ain As New Framework.AutoNumber.Data.Generator
                Dim parse As New Framework.AutoNumber.Model.ParseArgs(DTO.Table.AutoNumberSchema.Component.Equipment_Service_ID)
                parse.EquipItemGUID = item.GUID
                parse.EquipmentServiceName = relatedCostInfo.BillableCost.EquipmentorServiceName
                parse.EquipmentPropertyIdentifier = item.PropertyIdentifier
                parse.EquipmentSerialNumber = item.SerialNumber
                item.EquipmentorServiceID = ain.GenerateNumber(parse)

                ' Existing status lets BillableItemCommand find this item for later rows of the
                ' same cost and site.
                item.ItemStatus = DTO.Table.EquipmentServiceItem.ItemStatus.Existing
                item.TotalQuantityAvailable = Decimal.Zero

                Me.CmdNewItem.Insert(item)
                relatedCostInfo.BillableItem = item
                ' Cached by GUID; GetFixedEquipmentInfo reads the same cache.
                Me.BillableItemDict.Add(item.GUID, relatedCostInfo.BillableItem)
            End Sub
            ''' <summary>
            ''' Loads the fixed or alternate cost and, if one is configured, its item. Both go
            ''' through the GUID caches so each record is loaded only once.
            ''' </summary>
            Private Function GetFixedEquipmentInfo(ByVal billableCostGuid As Guid, ByVal billableItemGuid As Guid) As EquipmentAndServiceImport.BillableCostInfo
                Dim itemInfo As New EquipmentAndServiceImport.BillableCostInfo

                If Me.BillableCostDict.Keys.Contains(billableCostGuid) Then
                    itemInfo.BillableCost = Me.BillableCostDict(billableCostGuid)
                Else
                    itemInfo.BillableCost = CmdCostLookup.ForceLoadDataByGuid(billableCostGuid)
                    Me.BillableCostDict.Add(billableCostGuid, itemInfo.BillableCost)
                End If

                ' The alternate item is only set together with an alternate cost in
                ' ResolveColumnMapping, so this branch runs on the alternate path.
                If Me.TemplateManager.AltBillableItemGuid <> Guid.Empty Then
                    If Me.BillableItemDict.Keys.Contains(Me.TemplateManager.AltBillableItemGuid) Then
                        itemInfo.BillableItem = Me.BillableItemDict(Me.TemplateManager.AltBillableItemGuid)
                    Else
                        itemInfo.BillableItem = Me.CmdItemLookup.ForceLoadDataByGuid(Me.TemplateManager.AltBillableItemGuid)
                        Me.BillableItemDict.Add(Me.TemplateManager.AltBillableItemGuid, itemInfo.BillableItem)
                    End If
                ElseIf billableItemGuid <> Guid.Empty Then
                    If Me.BillableItemDict.Keys.Contains(billableItemGuid) Then
                        itemInfo.BillableItem = Me.BillableItemDict(billableItemGuid)
                    Else
                        itemInfo.BillableItem = Me.CmdItemLookup.ForceLoadDataByGuid(billableItemGuid)
                        Me.BillableItemDict.Add(billableItemGuid, itemInfo.BillableItem)
                    End If
                Else
                    ' With no item configured, GetBillableCostInfo finds or creates one.
                    itemInfo.BillableItem = Nothing
                End If
                Return itemInfo
            End Function
            ''' <summary>
            ''' Same name-based search, fallback, creation and error rules as the charge importer's
            ''' equipment name handling, but a row with neither name fails here instead of being
            ''' skipped.
            ''' </summary>
            Private Function LoadBillableCostInfoFromRowData(ByVal rowData As ProcessData) As EquipmentAndServiceImport.BillableCostInfo
                Dim cmd As CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.EquipmentServiceMain.DTOBasic)
                Dim useVendorEquipName As Boolean = False
                Dim nameToUse As String

                If Not String.IsNullOrEmpty(rowData.EquipmentName) Then
                    cmd = Me.CmdEquipmentLookup
                    nameToUse = rowData.EquipmentName
                ElseIf Not String.IsNullOrEmpty(rowData.VendorEquipmentName) Then
                    cmd = Me.CmdVendorEquipmentLookup
                    useVendorEquipName = True
                    nameToUse = rowData.VendorEquipmentName
                Else
                    ' Both names are missing, so there is nothing to search by.
                    Throw New Utilities.UniqueException("Neither the " & Utilities.StringManip.RemoveUnderscoresFromText("Equipment_or_Service_Name") & " nor the " & Utilities.StringManip.RemoveUnderscoresFromText("Vendor_Equipment_Name") & " were not provided in import data.  Unable to import this row.")
                End If

                Dim myBillableCostInfo As New EquipmentAndServiceImport.BillableCostInfo
                'If a cost record is not defined and the template does not specify an AlternateMap alternate billable cost guid, load based on the import file:
                If Me.BillableCostByNameDict.Keys.Contains(nameToUse) Then
                    myBillableCostInfo.BillableCost = Me.BillableCostByNameDict(nameToUse)
                Else
                    ' Cache miss: search by the chosen name; Nothing falls through to the fallback
                    ' and creation steps.
                    myBillableCostInfo.BillableCost = cmd.TryLoadFirst(nameToUse)
                    If myBillableCostInfo.BillableCost Is Nothing AndAlso useVendorEquipName Then
                        myBillableCostInfo.BillableCost = Me.CmdEquipmentLookup.TryLoadFirst(rowData.VendorEquipmentName)
                    End If

                    ' Creation needs the template's default billable cost type.
                    If myBillableCostInfo.BillableCost Is Nothing AndAlso Me.TemplateManager.Template.DefaultBillableCostTypeGUID IsNot Nothing Then
                        myBillableCostInfo.BillableCost = Me.CreateNewBillableCostRecord(rowData)
                    End If

                    If myBillableCostInfo.BillableCost Is Nothing Then
                        If Not String.IsNullOrEmpty(rowData.EquipmentName) Then
                            Throw New Utilities.UniqueException("There are no equipment or service records with an Equipment or Service Name of " & rowData.EquipmentName)
                        Else
                            Throw New Utilities.UniqueException("There are no equipment or service records with a Vendor Equipment Name of " & rowData.VendorEquipmentName)
                        End If

                    End If
                    ' Cached under the searched name, so later rows with that name neither query
                    ' nor insert again.
                    Me.BillableCostByNameDict.Add(nameToUse, myBillableCostInfo.BillableCost)
                End If
                Return myBillableCostInfo
            End Function
            ''' <summary>
            ''' Inserts a billable cost for a row with no matching record, named after the equipment
            ''' name or else the vendor name.
            ''' </summary>
            Private Function CreateNewBillableCostRecord(ByVal rowData As ProcessData) As Unique.DTO.Table.EquipmentServiceMain.DTOBasic
                'Create the billable cost record
                Dim basBillableCost As Unique.DTO.Table.EquipmentServiceMain.DTOBasic
                basBillableCost = Me.CmdCreateBillableCost.NewDTO
                basBillableCost.GUID = Guid.NewGuid()
                If Not String.IsNullOrEmpty(rowData.EquipmentName) Then
                    basBillableCost.EquipmentorServiceName = rowData.EquipmentName
                Else
                    basBillableCost.EquipmentorServiceName = rowData.VendorEquipmentName
                End If
                'Case 855
                If String.IsNullOrEmpty(basBillableCost.EquipmentorServiceName) OrElse String.IsNullOrEmpty(basBillableCost.EquipmentorServiceName.Trim) Then
                    ' A name made only of spaces is also rejected.
                    Throw New ApplicationException("The vendor equipment or service name is empty.  This row cannot be imported.")
                End If
                basBillableCost.VendorEquipmentName = rowData.VendorEquipmentName
                basBillableCost.EquipmentServiceTypeGUID = Me.TemplateManager.Template.DefaultBillableCostTypeGUID.Value
                basBillableCost.Description = "Automatically Added by Vendor Media Import"
                ' Inserted at once through its own command, before the row is bulk copied.
                Me.CmdCreateBillableCost.Insert(basBillableCost)
                Return basBillableCost
            End Function

            ''' <summary>
            ''' Defines the assigned-item DataTable and destination columns; called from the base
            ''' constructor.
            ''' </summary>
            Protected Overrides Function GetBulkImportSchema() As Utilities.IClsDataDefinition
                Return New Schema.EquipmentServiceAssignedItem
            End Function
        End Class
#End Region

#Region "A Helper Class To Implement IImportType"
        ''' <summary>
        ''' Shared row-handling helpers for every importer: exclusion checks, per-row column
        ''' mapping, value extraction with defaults and masks, and the IImportType members that
        ''' subclasses must supply.
        ''' </summary>
        Private MustInherit Class ImportTypeBase
            Inherits Utilities.BaseClass.DisposableBase
            Implements IImportType

            ''' <summary>
            ''' Subclass constructors rely on these three properties being set here before their own
            ''' setup runs.
            ''' </summary>
            Public Sub New(ByVal p_templateManager As Template.VMITemplateManager, ByVal p_invoiceAndFile As InvoiceAndFile)
                Me.TemplateManager = p_templateManager
                Me.InvoiceAndFileInfo = p_invoiceAndFile
                Me.DataSeparator = DataSeparationManager.GetSeparationManager(Me.TemplateManager)
            End Sub

            Protected Property InvoiceAndFileInfo As InvoiceAndFile
            Protected Property TemplateManager As Template.VMITemplateManager
            Protected Property DataSeparator As IDataSeparator

            ''' <summary>
            ''' A row is excluded as soon as any exclusion rule matches it.
            ''' </summary>
            Protected Function IsRowExcluded(ByVal rowData() As String) As Boolean
                For Each excludeCriterion In Me.TemplateManager.ExcludeMappings

                    If excludeCriterion.RowDataMatchesCriteria(rowData) Then
                        Return True
                    End If
                Next

                Return False
            End Function

            ''' <summary>
            ''' Starts from the template's active mappings and applies each alternate mapping that
            ''' matches the row. A matching alternate column with no target removes its parent
            ''' column; one with a target is added and may set the alternate cost and item GUIDs.
            ''' </summary>
            Protected Function ResolveColumnMapping(ByVal rowData() As String) As List(Of Template.VMITemplateColumn)
                Dim result As List(Of Template.VMITemplateColumn) = Me.TemplateManager.ActiveColumnMappings

                ' Without alternate mappings the template's own list instance is returned, so
                ' callers must not change it.
                If Not Me.TemplateManager.AlternateMappings.Any Then Return result

                ' Cleared for each row so alternate cost GUIDs from an earlier row do not stay in
                ' effect.
                Me.TemplateManager.AltBillableCostGuid = Guid.Empty
                Me.TemplateManager.AltBillableItemGuid = Guid.Empty

                Dim lstParentColumnsRemoveCount As New List(Of Template.VMITemplateColumn)
                Dim lstRedifiniedColumnsAdd As New List(Of Template.VMITemplateColumn)

                For Each alternateMap In Me.TemplateManager.AlternateMappings
                    If alternateMap.RowDataMatchesCriteria(rowData) Then
                        For Each columnMap In alternateMap.RowFilterAltColumnMappings
                            Dim newColumn = Template.VMITemplateColumn.CreateAlternateColumn(columnMap, alternateMap)
                            ' An alternate column with no target column suppresses the parent
                            ' column for this row.
                            If String.IsNullOrEmpty(newColumn.Column.RelatedColumnName) Then
                                lstParentColumnsRemoveCount.Add(alternateMap.ParentColumn)
                            Else
                                lstRedifiniedColumnsAdd.Add(newColumn)
                                ' When several matching alternates set a cost GUID, the last one
                                ' processed wins.
                                If newColumn.Column.EquipmentServiceMainGUID.HasValue Then
                                    Me.TemplateManager.AltBillableCostGuid = newColumn.Column.EquipmentServiceMainGUID.Value
                                    If newColumn.Column.EquipmentServiceItemGUID.HasValue Then
                                        Me.TemplateManager.AltBillableItemGuid = newColumn.Column.EquipmentServiceItemGUID.Value
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next

                ' Nothing matched, so the template's list is returned unchanged.
                If Not lstRedifiniedColumnsAdd.Any AndAlso Not lstParentColumnsRemoveCount.Any Then Return result

                ' A new list keeps the template's mappings untouched. With active columns A, B, C
                ' and an alternate on B that suppresses B and adds D, the result is A, C, D.
                Dim lstAdjustedColumns As New List(Of Template.VMITemplateColumn)(result.Count + lstRedifiniedColumnsAdd.Count)
                lstAdjustedColumns.AddRange(result)
                If lstParentColumnsRemoveCount.Any Then
                    For Each removeParentColumn In lstParentColumnsRemoveCount
                        ' Remove drops only the first equal entry for each suppression.
                        lstAdjustedColumns.Remove(removeParentColumn)
                    Next
                End If

                lstAdjustedColumns.AddRange(lstRedifiniedColumnsAdd)

                Return lstAdjustedColumns
            End Function

            ''' <summary>
            ''' Returns the row's value for a mapped column, applying the column default when the
            ''' value is empty and the mask otherwise.
            ''' </summary>
            Protected Function GetDataFromArray(ByVal splitData() As String, ByVal myColumn As Template.VMITemplateColumn) As String
                Dim index As Int16 = myColumn.Column.ImportColumnIndex
                Dim upperBound As Integer = UBound(splitData)
                ' A column index beyond the row's last field gives an empty string, so short rows
                ' simply skip those columns.
                If index > upperBound Then
                    Return String.Empty
                Else
                    Dim data As String = splitData(index)
                    ' The default value is returned without applying the mask.
                    If String.IsNullOrEmpty(data) AndAlso Not String.IsNullOrEmpty(myColumn.Column.DefaultValueIfEmpty) Then
                        Return myColumn.Column.DefaultValueIfEmpty
                    Else
                        Dim myMask As List(Of Framework.DataMask.MaskDropdown.MaskItem) = myColumn.MaskData
                        If (myMask IsNot Nothing) AndAlso myMask.Any Then
                            ' The mask is applied only when the column has mask items.
                            data = Me.MaskHelper.ApplyMask(data, myMask)
                        End If
                        Return data
                    End If
                End If
            End Function
            ''' <summary>
            ''' One mask helper per importer, reused for every column and row.
            ''' </summary>
            Private ReadOnly MaskHelper As New Framework.DataMask.MaskDropdown

            ''' <summary>
            ''' Lets the row-building code fill defaults without overwriting values taken from the
            ''' file.
            ''' </summary>
            Protected Sub UpdateFieldIfCurrentlyNull(ByVal drNewRecord As DataRow, ByVal fieldName As String, ByVal newValue As Object)
                If drNewRecord.IsNull(fieldName) Then
                    drNewRecord.Item(fieldName) = newValue
                End If
            End Sub

            Public MustOverride Sub ProcessRow_Data(ByVal row As String) Implements IImportType.ProcessRow_Data
            ''' <summary>
            ''' Unwraps the raw row's text and hands it to the importer's ProcessRow_Data.
            ''' </summary>
            Public Overridable Sub ProcessRow(ByVal row As DTORawImportRowForLoad) Implements IImportType.ProcessRow
                Me.ProcessRow_Data(row.RowData)
            End Sub

            ''' <summary>
            ''' Called by the import driver to write the rows collected so far; rows not yet written
            ''' are lost unless it is called after the last row.
            ''' </summary>
            Public MustOverride Sub ProcessCurrentBlock() Implements IImportType.ProcessCurrentBlock
            Public MustOverride Sub SetFileTotalImportCost() Implements IImportType.SetFileTotalImportCost
            Protected MustOverride Overrides Sub DoDispose()
        End Class

        ''' <summary>
        ''' Adds the bulk-copy machinery: rows build up in DtData, and ProcessCurrentBlock writes
        ''' them to the table named by the subclass schema, then starts a fresh table.
        ''' </summary>
        Private MustInherit Class BulkImportTypeBase
            Inherits ImportTypeBase

            Public Sub New(ByVal p_templateManager As Template.VMITemplateManager, ByVal p_invoiceAndFile As InvoiceAndFile)
                MyBase.New(p_templateManager, p_invoiceAndFile)
                Me.Initialize()
            End Sub
            ''' <summary>
            ''' The order matters: the billed assignment helper needs InvoiceAndFileInfo from the
            ''' base constructor, and the bulk copy needs DtData's table name, which
            ''' InitializeTemplateTable creates.
            ''' </summary>
            Private Sub Initialize()
                Me.InitializeDbCommands()
                Me.InitializeTemplateTable()
                Me.InitializeBulkCopy()
            End Sub

            ''' <summary>
            ''' DtTemplate is an empty schema copy used to start each block and to list the
            ''' bulk-copy columns; DtData holds the rows of the current block.
            ''' </summary>
            Protected Property DtTemplate As DataTable
            Protected Property DtData As DataTable

            ''' <summary>
            ''' The schema comes from the subclass's GetBulkImportSchema, which is called here
            ''' during construction.
            ''' </summary>
            Private Sub InitializeTemplateTable()
                Me.DtTemplate = Schema.Helpers.Utility.GetDataTableFromSchema(Me.GetBulkImportSchema, False, True)
                Me.DtData = Me.DtTemplate.Clone
            End Sub

            ''' <summary>
            ''' Returns True on the first row found without counting them all.
            ''' </summary>
            Private Function HasDataRows() As Boolean
                For Each dr As DataRow In Me.DtData.Rows
                    Return True
                Next
                Return False
            End Function
            ''' <summary>
            ''' Writes the block in one bulk copy, then replaces DtData with an empty clone. An
            ''' empty block does nothing.
            ''' </summary>
            Public Overrides Sub ProcessCurrentBlock()
                If Me.HasDataRows Then
                    Me.SqlBulkCopy.WriteToServer(DtData)
                    Me.DtData.Dispose()
                    Me.DtData = Me.DtTemplate.Clone
                End If
            End Sub

            ''' <summary>
            ''' Shared with subclasses for number translation and billed assignment matching;
            ''' created in InitializeDbCommands and destroyed in DoDispose.
            ''' </summary>
            Protected DirectoryTranslator As BO.DirectoryNumberTranslator
            Protected CmdBilledAssnHelper As ImportBilledAssignmentHelper

            Private Property SqlConnectionForBulk As CoreBase.Root.DAOCore.IConnectionManager
            Private Property SqlBulkCopy As SqlClient.SqlBulkCopy
            ''' <summary>
            ''' Gives the billed assignment helper the same invoice and file object the importer
            ''' uses.
            ''' </summary>
            Private Sub InitializeDbCommands()
                Me.DirectoryTranslator = New BO.DirectoryNumberTranslator
                Me.CmdBilledAssnHelper = New ImportBilledAssignmentHelper
                Me.CmdBilledAssnHelper.InvoiceAndFileInfo = Me.InvoiceAndFileInfo
            End Sub
            ''' <summary>
            ''' Opens a bulk-copy manager on its own connection and maps every template column to
            ''' the destination column of the same name, with the extended command timeout.
            ''' </summary>
            Private Sub InitializeBulkCopy()
                Dim dao As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()

                Me.SqlConnectionForBulk = dao.CreateConnectionManager(CoreBase.Root.DAOCore.ConnectionInitializationBehavior.ManuallyInitialized)
                Me.SqlBulkCopy = Me.SqlConnectionForBulk.CreateBulkCopyManager
                Me.SqlBulkCopy.DestinationTableName = Me.DtData.TableName
                For Each dc As DataColumn In Me.DtTemplate.Columns
                    ' Mapping by name lets the DataTable's column order differ from the
                    ' destination table's.
                    Me.SqlBulkCopy.ColumnMappings.Add(dc.ColumnName, dc.ColumnName)
                Next
                Me.SqlBulkCopy.BulkCopyTimeout = CoreBase.Root.DAOCore.DAOSettings.CommandTimeoutExtended
            End Sub
            ''' <summary>
            ''' Closes the bulk copy before destroying its connection, then releases the translator
            ''' and helper.
            ''' </summary>
            Protected Overrides Sub DoDispose()
                If Me.SqlBulkCopy IsNot Nothing Then
                    Me.SqlBulkCopy.Close()
                    Me.SqlBulkCopy = Nothing
                End If
                Utilities.ObjectHelper.DestroyObject(Me.SqlConnectionForBulk)
                Utilities.ObjectHelper.DestroyObject(Me.DirectoryTranslator)
                Utilities.ObjectHelper.DestroyObject(Me.CmdBilledAssnHelper)
            End Sub

            ''' <summary>
            ''' Must return a new schema whose table name and columns match the destination table of
            ''' the subclass.
            ''' </summary>
            Protected MustOverride Function GetBulkImportSchema() As Utilities.IClsDataDefinition
        End Class
#End Region

    End Class

End Namespace
