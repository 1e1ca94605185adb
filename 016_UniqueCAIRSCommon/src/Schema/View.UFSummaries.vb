' Builds four per-source charge summaries: one-time billed items, recurring billed items, call
' totals and billing account adjustments. Each CreateViewSelectQueryText writes a grouped SELECT
' from ViewFields and appends the description column. It then joins its charge source to
' BilledHistory and BillingAccount and keeps accounts whose Exclude_From_Financial_Summary equals
' 0 or null. The GetFields overrides shown map each source's columns onto the same thirteen
' UFBaseSummary field names in the same order, summing Charge and taking First for the rest. Every
' table a GetFields reads from has to be joined in that class's FROM clause.
Namespace Schema
    Partial Public Class View


        ''' <summary>
        ''' Summary of one-time billed charges. Besides the account exclusion test, its WHERE clause
        ''' also tests Is_Charge_Reimbursable, a test the call and adjustment summaries do not make.
        ''' </summary>
        Public Class UFOneTimeSummary
            Inherits UFBaseSummary


            ''' <summary>
            ''' Appends to one builder in a fixed order: select list, description, FROM with its
            ''' joins, WHERE, then GROUP BY. Moving a step would put text in the wrong clause.
            ''' </summary>
            Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String
                Get
                    Dim ot As New EquipmentServiceBilledOneTime
                    Dim bh As New BilledHistory
                    Dim ba As New BillingAccount
                    Dim assignedItem As New EquipmentServiceAssignedItem
                    Dim viv As New VendorInvoice
                    Dim vii As New VendorInvoiceImportFile

                    Dim sql As New System.Text.StringBuilder(1024)
                    Dim vfc As New Utilities.DBFieldCollection()
                    ' Description goes to CreateSelectClause in its own collection, vfc, apart
                    ' from ViewFields. AddDescriptionField has to run right after the select list
                    ' and before FROM, since it appends to the same builder.
                    vfc.Add(Me.ViewFieldItem(UFBaseSummary.Fields.Description))

                    sql.Append(CreateSelectClause(ViewFields, databaseType, vfc, Nothing, False, False, Nothing))
                    Me.AddDescriptionField(sql)


                    sql.Append(FROM)

                    ' Inner joins: a one-time charge with no matching BilledHistory row, or whose
                    ' history has no matching BillingAccount, yields no row here.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(ot.TableName, ot.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID, False), bh.TableName, bh.Fn(BilledHistory.Fields.GUID, False), True, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID, False), ba.TableName, ba.Fn(BillingAccount.Fields.GUID, False), False, Nothing, False))

                    ' Left outer joins run from the assigned item through the import file to the
                    ' vendor invoice. A charge with no assigned item, import file or invoice is
                    ' still kept, with those columns null.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(ot.TableName, ot.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID, False), assignedItem.TableName, assignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(assignedItem.TableName, assignedItem.Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False), vii.TableName, vii.Fn(VendorInvoiceImportFile.Fields.GUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(vii.TableName, vii.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID, False), viv.TableName, viv.Fn(VendorInvoice.Fields.GUID, False), False, Nothing))

                    ' The first test keeps accounts whose exclusion flag equals 0. The second test
                    ' passes a null value so that accounts whose flag was never set are kept too.
                    sql.Append(WHERE)
                    sql.Append(Utilities.ADOMod.SQLExpr(ba.Fn(BillingAccount.Fields.Exclude_From_Financial_Summary, False).ToString, "=", 0, GetType(Boolean)))
                    sql.Append([OR])
                    sql.Append(Utilities.ADOMod.SQLExpr(ba.Fn(BillingAccount.Fields.Exclude_From_Financial_Summary, False).ToString, "=", DBNull.Value, GetType(Boolean)))

                    sql.Append([AND])
                    sql.Append(Utilities.ADOMod.SQLExpr(ot.Fn(EquipmentServiceBilledOneTime.Fields.Is_Charge_Reimbursable, False), "=", 0, GetType(Boolean)))

                    ' Grouping is built from the same ViewFields as the select list, so a field
                    ' added in GetFields shows up in both clauses.
                    sql.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))
                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' UFFinancialSummary puts this name after FROM when it selects from this summary.
            ''' </summary>
            Public Overrides ReadOnly Property ViewName() As String
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Overrides ReadOnly Property DescriptionText() As String
                Get
                    Return "One-Time Charges"
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Summary of recurring billed charges. It uses the same joins and filters as the one-time
        ''' summary but reads from EquipmentServiceBilledRecurring.
        ''' </summary>
        Public Class UFRecurringSummary
            Inherits UFBaseSummary

            ''' <summary>
            ''' Site, organisation and type-of-service values come straight from columns on the
            ''' recurring table, not from lookup joins. Only Recurring_Charge is summed, so rows in
            ''' one group add up: charges of 10 and 15 give a Charge of 25. All other fields use
            ''' First.
            ''' </summary>
            Protected Overrides Function GetFields() As Utilities.DBFieldCollection
                Dim ot As New EquipmentServiceBilledRecurring
                Dim bh As New BilledHistory
                Dim ba As New BillingAccount
                Dim viv As New VendorInvoice
                Dim s As New Utilities.DBFieldCollection

                s.Add(ot.DBFieldItem(EquipmentServiceBilledRecurring.Fields.SiteGUID), UFBaseSummary.Fields.SiteGUID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(ot.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Site_Code), UFBaseSummary.Fields.Site_Code.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                s.Add(ba.DBFieldItem(BillingAccount.Fields.Account_Number), UFBaseSummary.Fields.Account_Number.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(bh(BilledHistory.Fields.Fiscal_Year), UFBaseSummary.Fields.Fiscal_Year.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                s.Add(ot.DBFieldItem(EquipmentServiceBilledRecurring.Fields.OrganizationGUID), UFBaseSummary.Fields.OrganizationGUID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(ot.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Organization_Abbreviation), UFBaseSummary.Fields.Org_Abbreviation.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                s.Add(ot.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Type_of_Service_ID), UFBaseSummary.Fields.Type_Of_Service_ID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                s.Add(ot.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), UFBaseSummary.Fields.Charge.ToString, Utilities.DBField.SqlAggregateType.Sum, Nothing, Nothing)

                s.Add(bh(BilledHistory.Fields.Bill_To_Date), UFBaseSummary.Fields.Bill_To_Date.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                ' Description has no table, no expression and aggregate None, so it names a column
                ' without a source column. The query text gets its description through the vfc
                ' entry and AddDescriptionField.
                s.Add(New Utilities.DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Description.ToString, GetType(String), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                ' Mission_Funded_Recurring_Charge is taken with First, like the descriptive
                ' fields, not summed like Charge.
                s.Add(ot.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Mission_Funded_Recurring_Charge), UFBaseSummary.Fields.Mission_Funded_Cost.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                ' Invoice_Number and Funding_Type come from VendorInvoice, which the query reaches
                ' only through left joins, so they can be null for a charge with no invoice.
                s.Add(viv(VendorInvoice.Fields.Invoice_Number), UFBaseSummary.Fields.Invoice_Number.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(viv(VendorInvoice.Fields.Miscellaneous_Invoice_Information_3), UFBaseSummary.Fields.Funding_Type.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                Return s
            End Function

            ''' <summary>
            ''' Same layout as the one-time query with the recurring table in its place. The joins
            ''' must keep including every table that GetFields reads, or the select list would name
            ''' columns the FROM clause lacks.
            ''' </summary>
            Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String
                Get
                    Dim ot As New EquipmentServiceBilledRecurring
                    Dim bh As New BilledHistory
                    Dim ba As New BillingAccount
                    Dim assignedItem As New EquipmentServiceAssignedItem
                    Dim viv As New VendorInvoice
                    Dim vii As New VendorInvoiceImportFile
                    Dim sql As New System.Text.StringBuilder(1024)

                    Dim vfc As New Utilities.DBFieldCollection()
                    vfc.Add(Me.ViewFieldItem(UFBaseSummary.Fields.Description))

                    sql.Append(CreateSelectClause(ViewFields, databaseType, vfc, Nothing, False, False, Nothing))
                    Me.AddDescriptionField(sql)
                    sql.Append(FROM)

                    ' Inner joins drop recurring charges whose billed history or billing account
                    ' has no match.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(ot.TableName, ot.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID, False), bh.TableName, bh.Fn(BilledHistory.Fields.GUID, False), True, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID, False), ba.TableName, ba.Fn(BillingAccount.Fields.GUID, False), False, Nothing, False))

                    ' Left joins keep recurring charges with no assigned item, import file or
                    ' invoice, leaving the invoice fields null.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(ot.TableName, ot.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID, False), assignedItem.TableName, assignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(assignedItem.TableName, assignedItem.Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False), vii.TableName, vii.Fn(VendorInvoiceImportFile.Fields.GUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(vii.TableName, vii.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID, False), viv.TableName, viv.Fn(VendorInvoice.Fields.GUID, False), False, Nothing))

                    ' Same exclusion test as the other summaries: a flag of 0 or null keeps the
                    ' account's charges.
                    sql.Append(WHERE)
                    sql.Append(Utilities.ADOMod.SQLExpr(ba.Fn(BillingAccount.Fields.Exclude_From_Financial_Summary, False).ToString, "=", 0, GetType(Boolean)))
                    sql.Append([OR])
                    sql.Append(Utilities.ADOMod.SQLExpr(ba.Fn(BillingAccount.Fields.Exclude_From_Financial_Summary, False).ToString, "=", DBNull.Value, GetType(Boolean)))

                    ' Only the recurring table's Is_Charge_Reimbursable is tested here, and only
                    ' against 0.
                    sql.Append([AND])
                    sql.Append(Utilities.ADOMod.SQLExpr(ot.Fn(EquipmentServiceBilledRecurring.Fields.Is_Charge_Reimbursable, False), "=", 0, GetType(Boolean)))

                    sql.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))
                    Return sql.ToString
                End Get

            End Property


            Public Overrides ReadOnly Property ViewName() As String
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Overrides ReadOnly Property DescriptionText() As String
                Get
                    Return "Recurring Charges"
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Summary of call charges by site and organisation. Its WHERE clause has only the account
        ''' exclusion test.
        ''' </summary>
        Public Class UFCallSummary
            Inherits UFBaseSummary
            ''' <summary>
            ''' Unlike the other summaries, this join chain starts at Site. Organisation and type of
            ''' service come from lookup tables, and the invoice path leads through call records.
            ''' </summary>
            Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String
                Get
                    Dim ot As New BilledAssignmentCallsBySiteAndOrganization
                    Dim bh As New BilledHistory
                    Dim ba As New BillingAccount
                    Dim tos As New TypeOfService
                    Dim siteItem As New Site
                    Dim org As New OrgData
                    Dim sox As New BilledAssignmentCallsBySiteOrganizationAndExtension
                    Dim cr As New CallRecord
                    Dim vii As New VendorInvoiceImportFile
                    Dim viv As New VendorInvoice

                    Dim sql As New System.Text.StringBuilder(1024)

                    Dim vfc As New Utilities.DBFieldCollection()
                    vfc.Add(Me.ViewFieldItem(UFBaseSummary.Fields.Description))

                    sql.Append(CreateSelectClause(ViewFields, databaseType, vfc, Nothing, False, False, Nothing))

                    Me.AddDescriptionField(sql)

                    sql.Append(FROM)
                    ' Inner join to Site first: call totals whose SiteGUID matches no Site row are
                    ' dropped. The history and account joins that follow are inner as well.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(ot.TableName, ot.Fn(BilledAssignmentCallsBySiteAndOrganization.Fields.SiteGUID, False), siteItem.TableName, siteItem.Fn(Site.Fields.GUID, False), True, Nothing, False))

                    sql.Append(Utilities.ADOMod.SQLInnerJoin(ot.TableName, ot.Fn(BilledAssignmentCallsBySiteAndOrganization.Fields.BilledHistoryGUID, False), bh.TableName, bh.Fn(BilledHistory.Fields.GUID, False), False, Nothing, False))
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID, False), ba.TableName, ba.Fn(BillingAccount.Fields.GUID, False), False, Nothing, False))

                    ' Organisation and type of service are joined by left join, so a missing
                    ' lookup leaves Org_Abbreviation or Type_Of_Service_ID null and keeps the row.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(ot.TableName, ot.Fn(BilledAssignmentCallsBySiteAndOrganization.Fields.OrgGUID, False), org.TableName, org.Fn(OrgData.Fields.GUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(ot.TableName, ot.Fn(BilledAssignmentCallsBySiteAndOrganization.Fields.TypeOfServiceGUID, False), tos.TableName, tos.Fn(TypeOfService.Fields.GUID, False), False, Nothing))


                    ' Both the per-extension table and the call records join on the billed history
                    ' GUID, not on the site or organisation.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(bh.TableName, bh.Fn(BilledHistory.Fields.GUID, False), sox.TableName, sox.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.BilledHistoryGUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(bh.TableName, bh.Fn(BilledHistory.Fields.GUID, False), cr.TableName, cr.Fn(CallRecord.Fields.BilledHistoryGUID, False), False, Nothing))

                    ' The invoice is reached from the call record's import file, so Invoice_Number
                    ' and Funding_Type are null when a history has no call record, import file or
                    ' invoice.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(cr.TableName, cr.Fn(CallRecord.Fields.VendorMediaImportPrjFileGUID, False), vii.TableName, vii.Fn(VendorInvoiceImportFile.Fields.GUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(vii.TableName, vii.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID, False), viv.TableName, viv.Fn(VendorInvoice.Fields.GUID, False), False, Nothing))


                    sql.Append(WHERE)
                    sql.Append(Utilities.ADOMod.SQLExpr(ba.Fn(BillingAccount.Fields.Exclude_From_Financial_Summary, False).ToString, "=", 0, GetType(Boolean)))
                    sql.Append([OR])
                    sql.Append(Utilities.ADOMod.SQLExpr(ba.Fn(BillingAccount.Fields.Exclude_From_Financial_Summary, False).ToString, "=", DBNull.Value, GetType(Boolean)))

                    ' GROUP BY comes from ViewFields, so any field added to GetFields below also
                    ' enters the grouping.
                    sql.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))
                    Return sql.ToString
                End Get
            End Property

            Public Overrides ReadOnly Property DescriptionText() As String
                Get
                    Return "Call Charges"
                End Get
            End Property

            ''' <summary>
            ''' Site GUID and code are read from the joined Site row, and the organisation
            ''' abbreviation and service ID from their lookup tables. The organisation GUID is read
            ''' from the call total itself. Every table used here must appear in the joins of
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Protected Overrides Function GetFields() As Utilities.DBFieldCollection
                Dim ot As New BilledAssignmentCallsBySiteAndOrganization
                Dim bh As New BilledHistory
                Dim ba As New BillingAccount
                Dim tos As New TypeOfService
                Dim siteItem As New Site
                Dim org As New OrgData
                Dim sox As New BilledAssignmentCallsBySiteOrganizationAndExtension
                Dim viv As New VendorInvoice

                Dim s As New Utilities.DBFieldCollection
                s.Add(siteItem(Site.Fields.GUID), UFBaseSummary.Fields.SiteGUID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(siteItem(Site.Fields.Site_Code), UFBaseSummary.Fields.Site_Code.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                s.Add(ba.DBFieldItem(BillingAccount.Fields.Account_Number), UFBaseSummary.Fields.Account_Number.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(bh(BilledHistory.Fields.Fiscal_Year), UFBaseSummary.Fields.Fiscal_Year.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                s.Add(ot(BilledAssignmentCallsBySiteAndOrganization.Fields.OrgGUID), UFBaseSummary.Fields.OrganizationGUID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(org(OrgData.Fields.Abbreviation), UFBaseSummary.Fields.Org_Abbreviation.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                s.Add(tos(TypeOfService.Fields.Type_of_Service_ID), UFBaseSummary.Fields.Type_Of_Service_ID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                ' Total_Cost is the only summed field. Two call-total rows of 4.50 and 3.00 in one
                ' group give a Charge of 7.50.
                s.Add(ot(BilledAssignmentCallsBySiteAndOrganization.Fields.Total_Cost), UFBaseSummary.Fields.Charge.ToString, Utilities.DBField.SqlAggregateType.Sum, Nothing, Nothing)

                s.Add(bh(BilledHistory.Fields.Bill_To_Date), UFBaseSummary.Fields.Bill_To_Date.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                ' Column-only Description entry with no source table or expression, matching the
                ' Description entry in the other summaries.
                s.Add(New Utilities.DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Description.ToString, GetType(String), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                ' Mission_Funded_Cost comes from the per-extension table with First, not from the
                ' site-and-organisation totals.
                s.Add(sox(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Mission_Funded_Cost), UFBaseSummary.Fields.Mission_Funded_Cost.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(viv(VendorInvoice.Fields.Invoice_Number), UFBaseSummary.Fields.Invoice_Number.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                s.Add(viv(VendorInvoice.Fields.Miscellaneous_Invoice_Information_3), UFBaseSummary.Fields.Funding_Type.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                Return s
            End Function


            Public Overrides ReadOnly Property ViewName() As String
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Summary of billing account adjustments. Its join chain starts from BilledHistory, and
        ''' its invoice and funding fields are constants.
        ''' </summary>
        Public Class UFAdjustmentSummary
            Inherits UFBaseSummary
            ''' <summary>
            ''' Builds the adjustment query in the same order as the others: select list,
            ''' description, joins, exclusion filter, grouping.
            ''' </summary>
            Public Overrides ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String
                Get
                    Dim ot As New BillingAccountAdjustment
                    Dim bh As New BilledHistory
                    Dim ba As New BillingAccount
                    Dim tos As New TypeOfService
                    Dim siteItem As New Site
                    Dim org As New OrgData

                    Dim sql As New System.Text.StringBuilder(1024)

                    Dim vfc As New Utilities.DBFieldCollection()
                    vfc.Add(Me.ViewFieldItem(UFBaseSummary.Fields.Description))

                    sql.Append(CreateSelectClause(ViewFields, databaseType, vfc, Nothing, False, False, Nothing))
                    Me.AddDescriptionField(sql)
                    sql.Append(FROM)

                    ' BilledHistory is joined to BillingAccount and then to the adjustments, both
                    ' as inner joins. Only histories that have an account and at least one
                    ' adjustment produce rows.
                    sql.Append(Utilities.ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID, False), ba.TableName, ba.Fn(BillingAccount.Fields.GUID, False), True, Nothing, False))

                    sql.Append(Utilities.ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.GUID, False), ot.TableName, ot.Fn(BillingAccountAdjustment.Fields.BilledHistoryGUID, False), False, Nothing, False))

                    ' Type of service, organisation and site are left joins, so an adjustment
                    ' missing any of them is kept with that value null.
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(ot.TableName, ot.Fn(BillingAccountAdjustment.Fields.TypeOfServiceGUID, False), tos.TableName, tos.Fn(TypeOfService.Fields.GUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(ot.TableName, ot.Fn(BillingAccountAdjustment.Fields.OrganizationGUID, False), org.TableName, org.Fn(OrgData.Fields.GUID, False), False, Nothing))
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(ot.TableName, ot.Fn(BillingAccountAdjustment.Fields.SiteGUID, False), siteItem.TableName, siteItem.Fn(Site.Fields.GUID, False), False, Nothing))

                    ' Adjustments on accounts with an exclusion flag of 0 or null are kept; there
                    ' is no reimbursable test here.
                    sql.Append(WHERE)
                    sql.Append(Utilities.ADOMod.SQLExpr(ba.Fn(BillingAccount.Fields.Exclude_From_Financial_Summary, False).ToString, "=", 0, GetType(Boolean)))
                    sql.Append([OR])
                    sql.Append(Utilities.ADOMod.SQLExpr(ba.Fn(BillingAccount.Fields.Exclude_From_Financial_Summary, False).ToString, "=", DBNull.Value, GetType(Boolean)))

                    sql.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))
                    Return sql.ToString
                End Get
            End Property
            Public Overrides ReadOnly Property DescriptionText() As String
                Get
                    Return "Adjustments"
                End Get
            End Property

            ''' <summary>
            ''' Maps adjustment columns onto the shared field names, with Adjustment_Amount summed
            ''' into Charge. Site code, organisation abbreviation and service ID come from the
            ''' lookup tables joined by left join.
            ''' </summary>
            Protected Overrides Function GetFields() As Utilities.DBFieldCollection
                Dim ot As New BillingAccountAdjustment
                Dim bh As New BilledHistory
                Dim ba As New BillingAccount
                Dim tos As New TypeOfService
                Dim siteItem As New Site
                Dim org As New OrgData
                Dim c As New Utilities.DBFieldCollection
                c.Add(siteItem(Site.Fields.GUID), UFBaseSummary.Fields.SiteGUID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                c.Add(siteItem(Site.Fields.Site_Code), UFBaseSummary.Fields.Site_Code.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                c.Add(ba.DBFieldItem(BillingAccount.Fields.Account_Number), UFBaseSummary.Fields.Account_Number.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                c.Add(bh(BilledHistory.Fields.Fiscal_Year), UFBaseSummary.Fields.Fiscal_Year.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                c.Add(ot(BillingAccountAdjustment.Fields.OrganizationGUID), UFBaseSummary.Fields.OrganizationGUID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                c.Add(org(OrgData.Fields.Abbreviation), UFBaseSummary.Fields.Org_Abbreviation.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                c.Add(tos(TypeOfService.Fields.Type_of_Service_ID), UFBaseSummary.Fields.Type_Of_Service_ID.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)

                ' Adjustment_Amount is the only summed field. Adjustments of -20 and 5 in one
                ' group give a Charge of -15.
                c.Add(ot(BillingAccountAdjustment.Fields.Adjustment_Amount), UFBaseSummary.Fields.Charge.ToString, Utilities.DBField.SqlAggregateType.Sum, Nothing, Nothing)

                c.Add(bh(BilledHistory.Fields.Bill_To_Date), UFBaseSummary.Fields.Bill_To_Date.ToString, Utilities.DBField.SqlAggregateType.First, Nothing, Nothing)
                c.Add(New Utilities.DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Description.ToString, GetType(String), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
                ' Adjustments have no mission-funded or invoice source and no invoice join. So
                ' these three fields are constant expressions with aggregate None: every row
                ' carries 0, an empty string literal, and 'Adjustments' as Funding_Type. This
                ' keeps the same thirteen field names as the other summaries for the union.
                c.Add(New Utilities.DBField(String.Empty, 0.ToString, UFBaseSummary.Fields.Mission_Funded_Cost.ToString, GetType(Decimal), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
                c.Add(New Utilities.DBField(String.Empty, "''", UFBaseSummary.Fields.Invoice_Number.ToString, GetType(String), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
                c.Add(New Utilities.DBField(String.Empty, "'Adjustments'", UFBaseSummary.Fields.Funding_Type.ToString, GetType(String), Nothing, Utilities.DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

                Return c
            End Function

            ''' <summary>
            ''' UFFinancialSummary selects from this name in the last of its four SELECTs.
            ''' </summary>
            Public Overrides ReadOnly Property ViewName() As String
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

    End Class
End Namespace
