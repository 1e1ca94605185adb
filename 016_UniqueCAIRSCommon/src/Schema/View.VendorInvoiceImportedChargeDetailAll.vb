' Builds the ownership lookup that the imported vendor charge detail view attaches to each charge.
' An OUTER APPLY sub-query finds the billed assignment whose item matches the charge, with its
' account association and site, and can add account, organisation, subscriber, funding and
' customer code details. ViewSchema supplies one instance of every table involved.
' OuterApplySubQuery chooses its columns and joins from one flag set in its constructor, exposes
' the columns through DataFields and an enum-keyed indexer, and writes its SQL into a caller's
' StringBuilder.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceImportedChargeDetailAll
        Implements IClsDatabaseView, IClsDataDefinition
        ''' <summary>
        ''' Declared Friend so query code elsewhere in the assembly can build an instance and pass
        ''' it to AddOuterApplyQuery.
        ''' </summary>
        Friend Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly Charge As New VendorInvoiceImportedCharge
            Public ReadOnly File As New VendorInvoiceImportFile
            Public ReadOnly Invoice As New VendorInvoice
            Public ReadOnly CallType As New UCE_CallTypes
            Public ReadOnly TypeOfService As New TypeOfService
            ''' <summary>
            ''' The billed assignment and its account association drive the ownership lookup in the
            ''' apply sub-query.
            ''' </summary>
            Public ReadOnly Assignment As New BilledAssignment
            Public ReadOnly BilledAccountAssoc As New BilledAssignmentAccounts
            Public ReadOnly Site As New Site
            Public ReadOnly Org As New OrgData
            Public ReadOnly Subscriber As New SubscriberMain
            Public ReadOnly Account As New BillingAccount

            Public ReadOnly Vendor As New Vendor

            Public ReadOnly Run As New BillingPeriodRun
            Public ReadOnly BillPeriod As New BillingPeriod

            ''' <summary>
            ''' The funding tables are joined only when detail associations are included.
            ''' </summary>
            Public ReadOnly FundedProgram As New BillingFundedProgram
            Public ReadOnly FundedProgramAccountAssoc As New BillingFundedProgramAccountAssoc

            Public ReadOnly CustomerCode As New BillingCustomerCode

            Public ReadOnly BPICallNumberCharges As New BillingPeriodImportedCharges
            Public ReadOnly BPIImportFile As New BillingPeriodInvoiceImportFile

        End Class

        Partial Friend Class OuterApplySubQuery
            Implements IClsDataDefinition
            ''' <summary>
            ''' Returns a new metadata object on each call, with the vendor, vendor invoice and
            ''' account action classes of the enclosing view registered.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
                Call GetMetaProperties.ActionClass.Add(VendorInvoiceImportedChargeDetailAll.Action_Vendor)
                Call GetMetaProperties.ActionClass.Add(VendorInvoiceImportedChargeDetailAll.Action_VendorInvoice)
                Call GetMetaProperties.ActionClass.Add(VendorInvoiceImportedChargeDetailAll.Action_Account)

            End Function

            ''' <summary>
            ''' IncludeDetailAssociations is set first because GetFields reads it. AllFields must
            ''' then be set before Me goes to the Utility call, because DataFields returns
            ''' AllFields.
            ''' </summary>
            Public Sub New(p_includeDetailAssociations As Boolean)
                IncludeDetailAssociations = p_includeDetailAssociations
                AllFields = GetFields()
                Call Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {Me})
                ' A second GetFields call made after the Utility call, so ReferenceFields is a
                ' separate collection from AllFields.
                ReferenceFields = GetFields()
            End Sub

            ''' <summary>
            ''' The parameterless form includes the detail associations.
            ''' </summary>
            Public Sub New()
                Call Me.New(True)
            End Sub
            Private ReadOnly Property IncludeDetailAssociations As Boolean
            'alls fields are included so they can be required by a list or detail definition
            Private ReadOnly Property AllFields As DBFieldCollection
            'references fields are those which are included in the query for a list
            Private ReadOnly Property ReferenceFields As DBFieldCollection
            ''' <summary>
            ''' Exposes AllFields, not the ReferenceFields collection used in the SELECT.
            ''' </summary>
            Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
                Get
                    Return AllFields
                End Get
            End Property
            ''' <summary>
            ''' Looks up AllFields by the enum member's name; for example, Fields.Fund reads the key
            ''' "Fund". With detail associations off, only Site, BillingAccountGUID and SiteGUID
            ''' exist, so any other member names a key that is absent.
            ''' </summary>
            Default Public ReadOnly Property DBFieldItem(whichField As OuterApplySubQuery.Fields) As DBField
                Get
                    Return AllFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Builds a fresh collection from a new ViewSchema on each call, keying every field by
            ''' its Fields member name so the indexer can find it. The result has 3 fields with the
            ''' flag off and 17 with it on.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                GetFields = New DBFieldCollection
                Dim sch As New ViewSchema
                Call GetFields.Add(sch.Site.DBFieldItem(Site.Fields.Site), OuterApplySubQuery.Fields.Site.ToString)
                ' The detail columns come from tables that AddOuterApplyQuery joins only under
                ' this same flag, so the field list and the join list must change together.
                If (IncludeDetailAssociations) Then
                    Call GetFields.Add(sch.Account.DBFieldItem(BillingAccount.Fields.Account_Number), OuterApplySubQuery.Fields.Account_Number.ToString)
                    Call GetFields.Add(sch.Org.DBFieldItem(OrgData.Fields.Organization_Name), OuterApplySubQuery.Fields.Organization_Name.ToString)
                    Call GetFields.Add(sch.Org.DBFieldItem(OrgData.Fields.Organization_Path), OuterApplySubQuery.Fields.Organization_Path.ToString)
                    ' The subscriber schema builds this field itself and takes the alias directly,
                    ' instead of receiving a field and a key separately.
                    Call GetFields.Add(sch.Subscriber.SubscriberName_DbField(OuterApplySubQuery.Fields.Subscriber_Name.ToString))
                    Call GetFields.Add(sch.CustomerCode.DBFieldItem(BillingCustomerCode.Fields.Customer_Code), OuterApplySubQuery.Fields.Customer_Code.ToString)
                    Call GetFields.Add(sch.FundedProgram.DBFieldItem(BillingFundedProgram.Fields.Funded_Program), OuterApplySubQuery.Fields.Funded_Program.ToString)
                    Call GetFields.Add(sch.FundedProgramAccountAssoc.DBFieldItem(BillingFundedProgramAccountAssoc.Fields.Funds_Center), OuterApplySubQuery.Fields.Funds_Center.ToString)
                    Call GetFields.Add(sch.FundedProgramAccountAssoc.DBFieldItem(BillingFundedProgramAccountAssoc.Fields.Fund), OuterApplySubQuery.Fields.Fund.ToString)
                    Call GetFields.Add(sch.FundedProgramAccountAssoc.DBFieldItem(BillingFundedProgramAccountAssoc.Fields.Functional_Area), OuterApplySubQuery.Fields.Functional_Area.ToString)
                    Call GetFields.Add(sch.FundedProgramAccountAssoc.DBFieldItem(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), OuterApplySubQuery.Fields.Additional_Fund_Information.ToString)
                    Call GetFields.Add(sch.FundedProgramAccountAssoc.DBFieldItem(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), OuterApplySubQuery.Fields.FundedProgramGUID.ToString)
                    'These records do not guarantee that the CostCenter required for the Insert is populated and correct
                    Call GetFields.Add(sch.BilledAccountAssoc.DBFieldItem(BilledAssignmentAccounts.Fields.OrganizationGUID), OuterApplySubQuery.Fields.OrganizationGUID.ToString)
                    Call GetFields.Add(sch.BilledAccountAssoc.DBFieldItem(BilledAssignmentAccounts.Fields.SubscriberGUID), OuterApplySubQuery.Fields.SubscriberGUID.ToString)
                    Call GetFields.Add(sch.Assignment.DBFieldItem(BilledAssignment.Fields.CustomerCodeGUID), OuterApplySubQuery.Fields.CustomerCodeGUID.ToString)
                End If
                ' Added after the optional block, so these two keys end the collection in both
                ' variants.
                Call GetFields.Add(sch.BilledAccountAssoc.DBFieldItem(BilledAssignmentAccounts.Fields.BillingAccountGUID), OuterApplySubQuery.Fields.BillingAccountGUID.ToString)
                Call GetFields.Add(sch.BilledAccountAssoc.DBFieldItem(BilledAssignmentAccounts.Fields.SiteGUID), OuterApplySubQuery.Fields.SiteGUID.ToString)

            End Function
            Public Sub AddOuterApplyQuery(sch As ViewSchema, str As System.Text.StringBuilder, databaseType As DBField.EnumDBType)
                'Outer Apply is "Implemented" here as a "union" of Ownership information from various sections - Even though only one of these will apply to the account, the entire section is merged to "appear" as one record (which is all that is allowed for any TSQL that is used for an object).
                Call str.Append(OUTERAPPLY)
                Call str.Append("(")
                ' Selects ReferenceFields, so the emitted columns are the collection built after
                ' the Utility call in the constructor.
                Call str.Append(CreateSelectClause(ReferenceFields, databaseType, Nothing, Nothing, False, False, 1))
                Call str.Append(FROM)
                'Attach Secondary Tables/Views
                Dim sqljoin As New DAOSqlJoin(str)
                ' Inner joins keep an assignment only if it has an association row and that row's
                ' site exists. With the flag off, these are the only joins.
                Call sqljoin.AddInnerJoin(sch.Assignment.TableName, sch.Assignment.Fn(BilledAssignment.Fields.GUID, False), sch.BilledAccountAssoc.TableName, sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), True, Nothing, False)
                Call sqljoin.AddInnerJoin(sch.BilledAccountAssoc.TableName, sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.SiteGUID, False), sch.Site.TableName, sch.Site.Fn(Site.Fields.GUID, False), False, Nothing, False)
                If (IncludeDetailAssociations) Then
                    ' Left outer joins keep the ownership row when an account, organisation,
                    ' funding, subscriber or customer code link is missing, leaving those columns
                    ' null instead of dropping the row.
                    Call sqljoin.AddLeftOuterJoin(sch.BilledAccountAssoc.TableName, sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, False), sch.Account.TableName, sch.Account.Fn(BillingAccount.Fields.GUID, False), False, Nothing, False)
                    Call sqljoin.AddLeftOuterJoin(sch.BilledAccountAssoc.TableName, sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID, False), sch.Org.TableName, sch.Org.Fn(OrgData.Fields.GUID, False), False, Nothing, False)
                    ' Funding is joined on the association's account, and the funded program is
                    ' reached through that funding row. If the account has several funding rows,
                    ' each produces its own apply row, and Funded_Program is null when there is
                    ' none.
                    Call sqljoin.AddLeftOuterJoin(sch.BilledAccountAssoc.TableName, sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, False), sch.FundedProgramAccountAssoc.TableName, sch.FundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID, False), False, Nothing, False)
                    Call sqljoin.AddLeftOuterJoin(sch.FundedProgramAccountAssoc.TableName, sch.FundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID, False), sch.FundedProgram.TableName, sch.FundedProgram.Fn(BillingFundedProgram.Fields.GUID, False), False, Nothing, False)
                    Call sqljoin.AddLeftOuterJoin(sch.BilledAccountAssoc.TableName, sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.SubscriberGUID, False), sch.Subscriber.TableName, sch.Subscriber.Fn(SubscriberMain.Fields.GUID, False), False, Nothing, False)
                    'CostCenter Section, we do not currently include subscriber or organization information on the charge Import
                    Call sqljoin.AddLeftOuterJoin(sch.Assignment.TableName, sch.Assignment.Fn(BilledAssignment.Fields.CustomerCodeGUID, False), sch.CustomerCode.TableName, sch.CustomerCode.Fn(BillingCustomerCode.Fields.GUID, False), False, Nothing, False)
                End If
                Call str.Append(WHERE)
                ' Correlates the apply with the current charge by item number or name. Neither
                ' Charge nor Invoice is joined here, so the enclosing query must name those tables
                ' before this clause.
                Call str.Append(SQLCompareFieldExpr(sch.Assignment.Fn(BilledAssignment.Fields.Item_Number_or_Name, True), sch.Charge.Fn(VendorInvoiceImportedCharge.Fields.Item_Number_or_Name, True), False, "="))
                Call str.Append([AND])
                ' Restricts the match to Item_Type 12 and to ChargeType 3 or 0. The parentheses
                ' stop the OR from binding to the neighbouring AND terms; without them, any
                ' ChargeType 0 row would pass whatever its item or dates.
                Call str.Append(SQLExpr(sch.Assignment.Fn(BilledAssignment.Fields.Item_Type, True), "=", CByte(12).ToString, GetType(Byte)))
                Call str.Append([AND])
                Call str.Append("(")
                Call str.Append(SQLExpr(sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.ChargeType, True), "=", CByte(3).ToString, GetType(Byte)))
                Call str.Append([OR])
                Call str.Append(SQLExpr(sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.ChargeType, True), "=", CByte(0).ToString, GetType(Byte)))
                Call str.Append(")")
                Call str.Append([AND])
                ' The association must start on or before the invoice date.
                Dim fldFrom As String = sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True)
                Call str.Append(SQLCompareFieldExpr(fldFrom, sch.Invoice.Fn(VendorInvoice.Fields.Invoice_Date, True), False, "<="))
                Call str.Append([AND])
                Call str.Append("(")
                ' The association must also end on or after the invoice date, or have no end date.
                ' For example, an association with a null end date matches every invoice dated on
                ' or after its start.
                Dim fldTo As String = sch.BilledAccountAssoc.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True)
                Call str.Append(SQLCompareFieldExpr(fldTo, sch.Invoice.Fn(VendorInvoice.Fields.Invoice_Date, True), False, ">="))
                Call str.Append([OR])
                ' Compares with DBNull through IS rather than =, which covers associations with no
                ' end date.
                Call str.Append(SQLExpr(fldTo, " IS ", System.DBNull.Value, GetType(Date)))
                Call str.Append(")")
                ' Closes the sub-query and gives it the TableOrViewName alias, the name the
                ' enclosing select uses to read these columns.
                Call str.Append(") AS ")
                Call str.Append(TableOrViewName)
            End Sub

            ''' <summary>
            ''' A fixed alias written after AS; it does not change with the detail flag.
            ''' </summary>
            Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
                Get
                    Return "OuterApplyOwnership"
                End Get
            End Property
        End Class
    End Class
End Class
End Namespace
