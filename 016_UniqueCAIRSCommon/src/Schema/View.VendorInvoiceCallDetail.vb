' Defines four nested view classes that describe SQL views over imported vendor invoice data:
' invoice files with charge totals, call records, and rows that failed to import. Each view builds
' its column list once through GetFields and caches it in m_DbFields behind ViewFields.
' CreateViewSelectQueryText then renders that list with CreateSelectClause, appends FROM, and
' hands the same StringBuilder to a DAOSqlJoin that adds the join chain, so the returned text is
' select list, FROM, then joins. Fn and ViewFieldItem turn a Fields enum member into a column
' alias or a cached field, so the enum names must match the aliases given in GetFields.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Meta
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore


Namespace Schema

  Partial Public Class View


    Partial Public Class VendorInvoiceImportedChargeTotals
      Implements IClsDatabaseView
      Implements IClsDataDefinition


      ''' <summary>
      ''' Collects three table-qualified column references (entity override recurring cost, adjusted
      ''' recurring cost on the assigned item, and quantity) and leaves the combining SQL to
      ''' EquipmentServiceUtil.ResolvedCostExpressionWithQuantity, passing the override column first
      ''' and the adjusted column second.
      ''' </summary>
      Private Function RecurringCostExpression(sch As ViewSchema) As String
        ' Passing True to Fn asks for the table-qualified form, so the expression stays
        ' unambiguous once the four tables are joined.
        Dim adjRecur As String = sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True)
        Dim entityOverrideRecur As String = sch.EquipmentServiceMain.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True)
        Dim qty As String = sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True)

        Return EquipmentServiceUtil.ResolvedCostExpressionWithQuantity(entityOverrideRecur, adjRecur, qty)
      End Function

      ''' <summary>
      ''' Builds the full view body in one pass: select list from the cached ViewFields, FROM, the
      ''' join chain, and finally a GROUP BY over the same field collection, so the grouped columns
      ''' and the selected columns come from one source.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim retStr As New StringBuilder(1024)

          retStr.Append(CreateSelectClause(Me.ViewFields, databaseType))
          retStr.Append([FROM])

          Dim sch As New ViewSchema
          ' The joiner wraps the builder that already holds the select list and FROM, and its text
          ' becomes part of the returned string. Only the first join in each chain passes True as
          ' the last argument.
          With New DAOSqlJoin(retStr)
            ' The chain runs invoice to import file to assigned item to service item to service
            ' main. Every link is an inner join, so an invoice with no import file or no assigned
            ' items produces no row in this view.
            .AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(VendorInvoice.Fields.GUID), sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), True)
            .AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID), sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID))

            .AddInnerJoin(sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), sch.EquipmentServiceItem.TableName, sch.EquipmentServiceItem.Fn(EquipmentServiceItem.Fields.GUID))
            .AddInnerJoin(sch.EquipmentServiceItem.TableName, sch.EquipmentServiceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), sch.EquipmentServiceMain.TableName, sch.EquipmentServiceMain.Fn(EquipmentServiceMain.Fields.GUID))

          End With

          ' Appended after the With block, so the GROUP BY lands after every join clause. It is
          ' built from the same ViewFields as the select list, with Nothing as the third argument.
          retStr.Append(CreateGroupByClause(Me.ViewFields, databaseType, Nothing))

          Return retStr.ToString
        End Get
      End Property

      ''' <summary>
      ''' Returns the enum member name as the column name. With includeViewName True it is prefixed
      ''' with the view name, so Fn(x, True) for a member named Cost yields
      ''' "VendorInvoiceImportedChargeTotals.Cost".
      ''' </summary>
      Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return String.Concat("VendorInvoiceImportedChargeTotals", ".", whichField.ToString)
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Per-instance cache of the field collection. It stays Nothing until ViewFields is first
      ''' read, and each new instance rebuilds it.
      ''' </summary>
      Private m_DbFields As DBFieldCollection
      ''' <summary>
      ''' One property serves both interfaces, so DataFields and ViewFields always return the same
      ''' cached collection object.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Makes sure the cache is filled by going through ViewFields, then looks the field up by the
      ''' enum member's name. The lookup only succeeds when GetFields registered the column under
      ''' exactly that name.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Dim rtrn As DBField = m_DbFields.Item(whichField.ToString)
          Return rtrn
        End Get
      End Property

      ''' <summary>
      ''' Serves both the table-or-view name and the view name from ViewNameShared, so every
      ''' instance reports the same name.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class

    Partial Public Class VendorInvoiceCallDetailSingle
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' Returns a fresh properties object on each call, listing three action class names: Vendor,
      ''' VendorInvoice and BillingAccount.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retval As New DBSchema.MetaSchemaProperties
        retval.ActionClass.Add("Vendor")
        retval.ActionClass.Add("VendorInvoice")
        retval.ActionClass.Add("BillingAccount")
        Return retval
      End Function

      ''' <summary>
      ''' Each column is registered under the ToString of its Fields member, which is what lets Fn
      ''' and ViewFieldItem find it. The call date is added twice, as separate date and time columns
      ''' built from SQL expressions instead of plain columns.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim sch As New ViewSchema
        Dim rtrn As New DBFieldCollection

        ' The view's GUID column is the vendor invoice GUID, so every call row carries the invoice
        ' it was imported under.
        rtrn.Add(sch.VendorInvoice(VendorInvoice.Fields.GUID), Fields.GUID.ToString)
        rtrn.Add(sch.VendorInvoiceImportFile(VendorInvoiceImportFile.Fields.GUID), Fields.VendorInvoiceFileGUID.ToString)
        ' A computed column: the definition is an expression wrapping the call date column rather
        ' than a column name. IncludeTableNameWhenBuildingTextForDbView is set False here, unlike
        ' the plain column entries added through the schema indexers.
        Dim dateField As DBField = New DBField(sch.CallRecord.TableName, GetDateFieldDef(sch.CallRecord.Fn(CallRecord.Fields.Call_Date)), Fields.Call_Date.ToString, GetType(Date)) With {.IncludeTableNameWhenBuildingTextForDbView = False}
        rtrn.Add(dateField)

        ' Same source column as the date field, but the definition keeps only the time-of-day
        ' part. Both computed columns are typed as Date.
        Dim timeField As DBField = New DBField(sch.CallRecord.TableName, GetTimeFieldDef(sch.CallRecord.Fn(CallRecord.Fields.Call_Date)), Fields.Call_Time.ToString, GetType(Date)) With {.IncludeTableNameWhenBuildingTextForDbView = False}
        rtrn.Add(timeField)

        rtrn.Add(sch.CallRecord(CallRecord.Fields.Call_Type), Fields.Call_Type.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Extension), Fields.Extension.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Commercial_Number), Fields.Commercial_Number.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Called_Number), Fields.Called_Number.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Cost), Fields.Cost.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Foreign_Currency), Fields.Foreign_Currency.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Minutes), Fields.Minutes.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.City), Fields.City.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.State), Fields.State.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Country), Fields.Country.ToString)
        rtrn.Add(sch.VendorInvoiceImportFile(VendorInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString)
        ' The billing account column is fetched through DBFieldItem rather than the indexer used
        ' for the other tables.
        rtrn.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
        rtrn.Add(sch.OrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
        rtrn.Add(sch.BilledHistory(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
        rtrn.Add(sch.BilledHistory(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)
        rtrn.Add(sch.BillingFundedProgram(BillingFundedProgram.Fields.Funded_Program), Fields.Funded_Program.ToString)
        rtrn.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), Fields.Funds_Center.ToString)
        rtrn.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Fund), Fields.Fund.ToString)
        rtrn.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), Fields.Functional_Area.ToString)
        rtrn.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString)
        Return rtrn
      End Function

      ''' <summary>
      ''' Strips the time from a datetime using the SQL Server idiom. DATEDIFF counts whole days
      ''' from day 0, and DATEADD adds them back to day 0, so a value at 14:30 on some day becomes
      ''' 00:00 of that day.
      ''' </summary>
      Private Function GetDateFieldDef(originalFieldName As String) As String
        Return String.Concat("DATEADD(dd, DATEDIFF(dd, 0, ", originalFieldName, "), 0)")
      End Function

      ''' <summary>
      ''' Keeps only the time of day. Subtracting the whole-day count from the datetime moves it
      ''' back to day 0. For example, day 45000 at 14:30 minus 45000 gives 14:30 on the base date.
      ''' </summary>
      Private Function GetTimeFieldDef(originalFieldName As String) As String
        Return String.Concat(originalFieldName, " - DATEDIFF(dd, 0, ", originalFieldName, ")")
      End Function

      ''' <summary>
      ''' Unlike the charge totals view, no GROUP BY is appended, so the view yields one row per
      ''' call record together with its joined lookup data.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim retStr As New StringBuilder(1024)

          retStr.Append(CreateSelectClause(Me.ViewFields, databaseType))
          retStr.Append([FROM])

          Dim sch As New ViewSchema
          With New DAOSqlJoin(retStr)
            ' The invoice, import file and call record links are inner joins, so only calls that
            ' belong to an import file of an existing invoice appear.
            .AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(VendorInvoice.Fields.GUID), sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), True)
            .AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID), sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.VendorMediaImportPrjFileGUID))

            ' Organization, billing account and billed history are left outer joins, so a call
            ' with no match in those tables still appears, with those columns null.
            .AddLeftOuterJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.OrgGUID), sch.OrgData.TableName, sch.OrgData.Fn(OrgData.Fields.GUID))
            .AddLeftOuterJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.BACGUID), sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID))
            ' Billed history is reached through the call's own BilledHistoryGUID, so at most the
            ' referenced history row attaches to each call.
            .AddLeftOuterJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.BilledHistoryGUID), sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.GUID))

            ' The funded program data hangs off the billing account through the association table.
            ' An account with several association rows repeats the call once per row.
            .AddLeftOuterJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID), sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID))
            .AddLeftOuterJoin(sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), sch.BillingFundedProgram.TableName, sch.BillingFundedProgram.Fn(BillingFundedProgram.Fields.GUID))

          End With
          Return retStr.ToString
        End Get
      End Property


      ''' <summary>
      ''' Returns the enum name as the column alias. With includeViewName True it is prefixed, so
      ''' Fn(x, True) for a member named Minutes gives "VendorInvoiceCallDetailSingle.Minutes".
      ''' </summary>
      Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return String.Concat("VendorInvoiceCallDetailSingle", ".", whichField.ToString)
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Lazily filled cache of this view's fields, built on the first ViewFields read and then
      ''' reused by ViewFieldItem.
      ''' </summary>
      Private m_DbFields As DBFieldCollection
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Fills the cache through ViewFields if needed, then finds the field by the enum member name
      ''' given to it in GetFields.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Dim rtrn As DBField = m_DbFields.Item(whichField.ToString)
          Return rtrn
        End Get
      End Property

      ''' <summary>
      ''' Every instance returns the shared view name, for both interface members.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

        ''' <summary>
        ''' Member names double as column aliases. GetFields, Fn and ViewFieldItem all use ToString
        ''' of these members, so renaming a member renames the view column.
        ''' </summary>
        Public Enum Fields
            GUID
            VendorInvoiceFileGUID
            Call_Date
            Call_Time
            Call_Type
            Extension
            Commercial_Number
            Called_Number
            Cost
            Foreign_Currency
            Minutes
            City
            State
            Country
            File_Name
            Account_Number
            Organization_Name
            Bill_From_Date
            Bill_To_Date
            Funded_Program
            Funds_Center
            Fund
            Functional_Area
            Additional_Fund_Information
            Duration
        End Enum
    End Class

    Partial Public Class VendorInvoiceCallDetail
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' Returns a new properties object naming three action classes: Vendor, VendorInvoice and
      ''' BillingAccount.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retval As New DBSchema.MetaSchemaProperties
        retval.ActionClass.Add("Vendor")
        retval.ActionClass.Add("VendorInvoice")
        retval.ActionClass.Add("BillingAccount")
        Return retval
      End Function

      ''' <summary>
      ''' Adds invoice header columns and the vendor name in front of the call columns. The call
      ''' date is a single unmodified column here, with no date/time split.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim sch As New ViewSchema
        Dim rtrn As New DBFieldCollection

        rtrn.Add(sch.VendorInvoice(VendorInvoice.Fields.GUID), Fields.GUID.ToString)
        rtrn.Add(sch.VendorInvoice(VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
        rtrn.Add(sch.VendorInvoice(VendorInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
        rtrn.Add(sch.Vendor(Vendor.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
        rtrn.Add(sch.VendorInvoice(VendorInvoice.Fields.Customer_Number), Fields.Customer_Number.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Call_Date), Fields.Call_Date.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Call_Type), Fields.Call_Type.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Extension), Fields.Extension.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Commercial_Number), Fields.Commercial_Number.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Called_Number), Fields.Called_Number.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Cost), Fields.Cost.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Foreign_Currency), Fields.Foreign_Currency.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Minutes), Fields.Minutes.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.City), Fields.City.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.State), Fields.State.ToString)
        rtrn.Add(sch.CallRecord(CallRecord.Fields.Country), Fields.Country.ToString)
        rtrn.Add(sch.VendorInvoiceImportFile(VendorInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString)
        rtrn.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
        rtrn.Add(sch.OrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
        rtrn.Add(sch.BilledHistory(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
        rtrn.Add(sch.BilledHistory(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)
        rtrn.Add(sch.BillingFundedProgram(BillingFundedProgram.Fields.Funded_Program), Fields.Funded_Program.ToString)
        rtrn.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), Fields.Funds_Center.ToString)
        rtrn.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Fund), Fields.Fund.ToString)
        rtrn.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), Fields.Functional_Area.ToString)
        rtrn.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString)
        Return rtrn

      End Function

      ''' <summary>
      ''' Select list and joins only, with no GROUP BY, so each call record gives at least one row,
      ''' carrying its invoice and vendor details.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim retStr As New StringBuilder(1024)

          retStr.Append(CreateSelectClause(Me.ViewFields, databaseType))
          retStr.Append([FROM])

          Dim sch As New ViewSchema
          With New DAOSqlJoin(retStr)
            .AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(VendorInvoice.Fields.GUID), sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), True)
            ' Vendor is an inner join on the invoice's VendorGUID, so invoices whose vendor row is
            ' missing drop out along with their calls.
            .AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(VendorInvoice.Fields.VendorGUID), sch.Vendor.TableName, sch.Vendor.Fn(Vendor.Fields.GUID))
            .AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID), sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.VendorMediaImportPrjFileGUID))

            ' Organization and billing account are left outer joins on the call's keys, so calls
            ' without them are kept, with nulls in those columns.
            .AddLeftOuterJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.OrgGUID), sch.OrgData.TableName, sch.OrgData.Fn(OrgData.Fields.GUID))
            .AddLeftOuterJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.BACGUID), sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID))


            ' Billed history is joined through the billing account rather than through the call. A
            ' call row is therefore repeated for each billed history row of its account, and a
            ' call with no account gets null bill dates.
            .AddLeftOuterJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID), sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID))


            ' The funded program association is also keyed on the account, so multiple association
            ' rows multiply the call rows further.
            .AddLeftOuterJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID), sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID))
            .AddLeftOuterJoin(sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), sch.BillingFundedProgram.TableName, sch.BillingFundedProgram.Fn(BillingFundedProgram.Fields.GUID))

          End With
          Return retStr.ToString
        End Get
      End Property


      ''' <summary>
      ''' Returns the enum name, or the name prefixed with "VendorInvoiceCallDetail." when
      ''' includeViewName is True, for example "VendorInvoiceCallDetail.Fund".
      ''' </summary>
      Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return String.Concat("VendorInvoiceCallDetail", ".", whichField.ToString)
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Per-instance cache, empty until ViewFields first calls GetFields.
      ''' </summary>
      Private m_DbFields As DBFieldCollection
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Goes through ViewFields to fill the cache, then indexes it by the enum member name.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Dim rtrn As DBField = m_DbFields.Item(whichField.ToString)
          Return rtrn
        End Get
      End Property

      ''' <summary>
      ''' Returns the shared name, so the view name is the same for every instance.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

        ''' <summary>
        ''' Each member's name is the alias GetFields assigns to the matching column, and the order
        ''' follows the order the columns are added.
        ''' </summary>
        Public Enum Fields
            GUID
            Invoice_Number
            Invoice_Date
            Vendor_Name
            Customer_Number
            Call_Date
            Call_Type
            Extension
            Commercial_Number
            Called_Number
            Cost
            Foreign_Currency
            Minutes
            City
            State
            Country
            File_Name
            Account_Number
            Organization_Name
            Bill_From_Date
            Bill_To_Date
            Funded_Program
            Funds_Center
            Fund
            Functional_Area
            Additional_Fund_Information
        End Enum
    End Class

    Partial Public Class VendorInvoiceFailedRowImport
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' Returns a new properties object listing three action class names: Vendor, VendorInvoice
      ''' and BillingAccount.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retval As New DBSchema.MetaSchemaProperties
        retval.ActionClass.Add("Vendor")
        retval.ActionClass.Add("VendorInvoice")
        retval.ActionClass.Add("BillingAccount")
        Return retval
      End Function

      ''' <summary>
      ''' Four columns: the invoice GUID and file name from the file table, and the row number and
      ''' failure message from the raw data row table.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim sch As New ViewSchema
        Dim rtrn As New DBFieldCollection
        ' The schema exposes the import file and raw row tables as File and Row, and they are
        ' indexed with the import file and raw row field enums.
        rtrn.Add(sch.File(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), Fields.VendorInvoiceGUID.ToString)
        rtrn.Add(sch.File(VendorInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString)

        rtrn.Add(sch.Row(VendorInvoiceImportFileRawDataRow.Fields.Row_Number), Fields.Row_Number.ToString)
        rtrn.Add(sch.Row(VendorInvoiceImportFileRawDataRow.Fields.Failure_Information_Message), Fields.Failure_Information_Message.ToString)
        Return rtrn

      End Function

      ''' <summary>
      ''' Builds select list, FROM, and a single inner join from import file to raw data row. No
      ''' GROUP BY is added, so each raw row of a file gives one result row.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim sch As New ViewSchema
          Dim retStr As New StringBuilder(1024)

          retStr.Append(CreateSelectClause(Me.ViewFields, databaseType))
          retStr.Append([FROM])

          With New DAOSqlJoin(retStr)
            ' Rows are matched to their file through VendorInvoiceImportFileGUID. Files with no
            ' raw rows produce nothing, and a row without a matching file is dropped as well.
            .AddInnerJoin(sch.File.TableName, sch.File.Fn(VendorInvoiceImportFile.Fields.GUID), sch.Row.TableName, sch.Row.Fn(VendorInvoiceImportFileRawDataRow.Fields.VendorInvoiceImportFileGUID), True)
          End With
          Return retStr.ToString
        End Get
      End Property

      ''' <summary>
      ''' Returns the enum name, or "VendorInvoiceFailedRowImport." followed by it when
      ''' includeViewName is True, for example "VendorInvoiceFailedRowImport.Row_Number".
      ''' </summary>
      Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return String.Concat("VendorInvoiceFailedRowImport", ".", whichField.ToString)
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Cache for the four-column collection, filled on the first ViewFields read.
      ''' </summary>
      Private m_DbFields As DBFieldCollection
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

        ''' <summary>
        ''' Member names are the aliases registered in GetFields, so Fn output matches the view's
        ''' columns.
        ''' </summary>
        Public Enum Fields
            VendorInvoiceGUID
            File_Name
            Row_Number
            Failure_Information_Message
        End Enum
    End Class

  End Class
End Namespace
