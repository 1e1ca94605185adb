' Defines two database views over funded-program transfers.
' FundedProgramUnderfundedTransfersByAccount lists the account associations of each funded program
' that have Status-0 transfers. Each row carries the program's pending call charges, account-level
' and program-level transfer sums, and a remaining balance computed from them. Its query joins
' program, association and account, then adds three CROSS APPLY subqueries through AddCrossApply
' and AddCrossTransferApply. FundedProgramResolvedTransferSummary groups partial-transfer
' resolution details under their main record and sums their resolved costs. In both views the
' Fields enum names are the output column aliases.
Imports Unique.Meta

Namespace Schema
Partial Public Class View
    Partial Public Class FundedProgramUnderfundedTransfersByAccount
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Members given an empty table name in GetFields are not table columns. They name outputs
        ''' of the cross-applied subqueries, so each must match an alias set in GetCrossSelectFields
        ''' or GetCrossTransferSelectFields.
        ''' </summary>
        Public Enum Fields
            GUID
            Account_Number
            BillingAccountGUID
            Total_Account_Transferred_Cost '(Total Account Transferred Cost)
            Total_Account_Foreign_Currency_Transferred_Cost '(Total Account Transferred Cost)

            Available_Allotment
            Pending_Funded_Program_Charges
            Total_Funded_Program_Transferred_Cost '(Total Funded Program Transferred Cost) 
            Total_Funded_Program_Foreign_Currency_Transferred_Cost '(Total Funded Program Transferred Cost) 

            Remaining_Balance
            Funded_Program
            Funds_Center
            Fund
            Functional_Area
            Additional_Fund_Information
        End Enum
        ''' <summary>
        ''' Creates new metadata on every call, with BillingAccount and BillingAccountFunding as its
        ''' action classes.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim props = New DBSchema.MetaSchemaProperties
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BillingAccountFunding")

            Return props
        End Function


#Region " Provider Methods "

        ''' <summary>
        ''' Builds the outer select list with enum-name aliases. Available_Allotment comes from the
        ''' outer association row, and Remaining_Balance is an expression rather than a column.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim sch As New ViewSchema

            Dim fc As New Utilities.DBFieldCollection()
            fc.Add(sch.BillingFundedProgram(BillingFundedProgram.Fields.GUID), Fields.GUID.ToString)

            fc.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            fc.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.BillingAccountGUID.ToString)

            ' The table name is empty because this value comes from the TransferTOTALS subquery,
            ' not from a joined table.
            fc.Add(New Utilities.DBField("", Fields.Total_Account_Transferred_Cost.ToString, Fields.Total_Account_Transferred_Cost.ToString, GetType(Decimal)))
            fc.Add(New Utilities.DBField("", Fields.Total_Account_Foreign_Currency_Transferred_Cost.ToString, Fields.Total_Account_Foreign_Currency_Transferred_Cost.ToString, GetType(Decimal)))
            ' This program-wide foreign-currency sum comes from TransferGrandTOTALS.
            fc.Add(New Utilities.DBField("", Fields.Total_Funded_Program_Foreign_Currency_Transferred_Cost.ToString, Fields.Total_Funded_Program_Foreign_Currency_Transferred_Cost.ToString, GetType(Decimal)))

            'Grand Total Cost
            fc.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Available_Allotment), Fields.Available_Allotment.ToString)
            fc.Add(New Utilities.DBField("", Fields.Pending_Funded_Program_Charges.ToString, Fields.Pending_Funded_Program_Charges.ToString, GetType(Decimal)))
            fc.Add(New Utilities.DBField("", Fields.Total_Funded_Program_Transferred_Cost.ToString, Fields.Total_Funded_Program_Transferred_Cost.ToString, GetType(Decimal)))

            fc.Add(New Utilities.DBField("", CreateRemainingBalanceCalculation(sch), Fields.Remaining_Balance.ToString, GetType(Decimal)))

            fc.Add(sch.BillingFundedProgram(BillingFundedProgram.Fields.Funded_Program), Fields.Funded_Program.ToString)
            fc.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), Fields.Funds_Center.ToString)
            fc.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Fund), Fields.Fund.ToString)
            fc.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), Fields.Functional_Area.ToString)
            fc.Add(sch.BillingFundedProgramAccountAssoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString)

            Return fc
        End Function

        ''' <summary>
        ''' Uses the outer association's allotment and the two subquery aliases. Example: allotment
        ''' 1000, pending charges 300 and transferred cost 200 give 500. A NULL in any term makes
        ''' the balance NULL. Pending_Funded_Program_Charges is NULL when the program has no
        ''' unbilled calls, because SUM over no rows is NULL.
        ''' </summary>
        Private Function CreateRemainingBalanceCalculation(ByVal sch As ViewSchema) As String
            'Remaining Balance = (Available Allotment - Pending Funded Program Charges - Total Funded Program Transferred Cost)
            Return "(" & sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.Available_Allotment, True) & " - " & Fields.Pending_Funded_Program_Charges.ToString & " - " & Fields.Total_Funded_Program_Transferred_Cost.ToString & ")"
        End Function

        ''' <summary>
        ''' Uses the same naming rule as the other views: the member name, prefixed with
        ''' "FundedProgramUnderfundedTransfersByAccount." when includeViewName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then Return "FundedProgramUnderfundedTransfersByAccount." & whichField.ToString
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Builds the collection the first time it is read and caches it in m_DbFields; later reads
        ''' return that same instance.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields

                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public Overloads ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return View.FundedProgramUnderfundedTransfersByAccount.ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Three subqueries follow the base join in a fixed order: program pending charges as
        ''' GrandTOTALS, account transfer sums as TransferTOTALS, and program transfer sums as
        ''' TransferGrandTOTALS. None of them is grouped, so each returns exactly one row and CROSS
        ''' APPLY keeps every outer row. The closing WHERE then removes rows whose account has no
        ''' Status-0 transfers, because their account sum is NULL.
        ''' </summary>
        Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim str As New System.Text.StringBuilder(1024)
                'Select
                str.Append(CreateSelectClause(ViewFields, databaseType))
                'From
                str.Append(FROM)
                'Relationships
                Dim sch As New ViewSchema
                Dim sqlJoin As New CoreBase.Root.DAOCore.DAOSqlJoin(str)
                sqlJoin.AddInnerJoin(sch.BillingFundedProgram.TableName, sch.BillingFundedProgram.Fn(BillingFundedProgram.Fields.GUID), sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), True)
                sqlJoin.AddInnerJoin(sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID))

                AddCrossApply(str, sch, sqlJoin, databaseType)
                AddCrossTransferApply(str, sch, sqlJoin, databaseType, False)
                AddCrossTransferApply(str, sch, sqlJoin, databaseType, True)

                str.Append(WHERE)
                ' This WHERE belongs to the outer query, so it must be appended only after the
                ' last subquery has closed.
                str.Append(Utilities.ADOMod.SQLExpr(Fields.Total_Account_Transferred_Cost.ToString, " IS NOT ", DBNull.Value, GetType(Decimal)))

                Return str.ToString
            End Get
        End Property

        ''' <summary>
        ''' Sums unbilled call cost over every account whose association shares the outer row's
        ''' FundedProgramGUID. It reaches those accounts through the InnerAssoc copy of the
        ''' association table.
        ''' </summary>
        Private Overloads Sub AddCrossApply(ByVal str As System.Text.StringBuilder, ByVal sch As ViewSchema, ByVal join As CoreBase.Root.DAOCore.DAOSqlJoin, ByVal databaseType As Unique.Utilities.DBField.EnumDBType)
            str.Append(CROSSAPPLY)
            str.Append("(")

            Dim crossSelect = GetCrossSelectFields(sch)
            str.Append(View.CreateSelectClause(crossSelect, databaseType))
            str.Append(FROM)

            ' These joins must be added after FROM and before WHERE, because the helper writes
            ' into the same builder; they form the subquery's FROM list.
            join.AddInnerJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.VendorMediaImportPrjFileGUID), sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID), True)
            join.AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(VendorInvoice.Fields.GUID))
            join.AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(VendorInvoice.Fields.VendorGUID), sch.Vendor.TableName, sch.Vendor.Fn(Vendor.Fields.GUID))
            join.AddInnerJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.BACGUID), sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID))
            join.AddInnerJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID), sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), , "InnerAssoc")

            str.Append(WHERE)

            str.Append(Utilities.ADOMod.SQLCompareFieldExpr(sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID, True), "InnerAssoc." & sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID)))
            str.Append([AND])
            str.Append(Utilities.ADOMod.SQLExpr(sch.CallRecord.Fn(CallRecord.Fields.BilledHistoryGUID, True), " IS ", DBNull.Value, GetType(Guid)))

            ' No GROUP BY is appended, so the subquery is a single aggregate row.
            str.Append(")" & " AS GrandTOTALS ")

        End Sub

        Private Function GetCrossSelectFields(ByVal sch As ViewSchema) As Utilities.DBFieldCollection
            Dim fc As New Utilities.DBFieldCollection()
            fc.Add(New Utilities.DBField(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.Cost), Fields.Pending_Funded_Program_Charges.ToString, GetType(Decimal), , Utilities.DBField.SqlAggregateType.Sum))

            Return fc
        End Function

        ''' <summary>
        ''' Transfers are matched to associations through their BillingAccountGUID on the InnerAssoc
        ''' copy. The WHERE keeps associations that share the outer row's BillingAccountGUID for
        ''' TransferTOTALS, or its FundedProgramGUID for TransferGrandTOTALS. Example: program P has
        ''' accounts A and B with Status-0 transfers of 50 and 70; on A's row the account sum is 50
        ''' and the program sum is 120.
        ''' </summary>
        Private Overloads Sub AddCrossTransferApply(ByVal str As System.Text.StringBuilder, ByVal sch As ViewSchema, ByVal join As CoreBase.Root.DAOCore.DAOSqlJoin, ByVal databaseType As Unique.Utilities.DBField.EnumDBType, ByVal isGrandFundedProgramTotal As Boolean)
            str.Append(CROSSAPPLY)
            str.Append("(")


            Dim crossSelect = GetCrossTransferSelectFields(sch, isGrandFundedProgramTotal)
            str.Append(View.CreateSelectClause(crossSelect, databaseType))
            str.Append(FROM)

            join.AddInnerJoin(sch.Transfer.TableName, sch.Transfer.Fn(BillingFundedProgramNegativeBalanceTransfer.Fields.BillingAccountGUID), sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), True, "InnerAssoc")
            str.Append(WHERE)

            If isGrandFundedProgramTotal Then
                str.Append(Utilities.ADOMod.SQLCompareFieldExpr(sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID, True), "InnerAssoc." & sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID)))
            Else
                str.Append(Utilities.ADOMod.SQLCompareFieldExpr(sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID, True), "InnerAssoc." & sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID)))
            End If

            str.Append([AND])
            ' Status is compared as a Byte. Transfers with any other status are left out of both
            ' sums, and therefore out of Remaining_Balance.
            str.Append(Utilities.ADOMod.SQLExpr(sch.Transfer.Fn(BillingFundedProgramNegativeBalanceTransfer.Fields.Status), "=", CByte(0), GetType(Byte)))

            If isGrandFundedProgramTotal Then
                str.Append(")" & " AS TransferGrandTOTALS ")
            Else
                str.Append(")" & " AS TransferTOTALS ")
            End If

        End Sub

        ''' <summary>
        ''' Both branches sum Transferred_Cost and Foreign_Currency_Transferred_Cost and differ only
        ''' in their aliases. Those aliases must match the names GetFields uses for TransferTOTALS
        ''' and TransferGrandTOTALS.
        ''' </summary>
        Private Function GetCrossTransferSelectFields(ByVal sch As ViewSchema, ByVal isGrandFundedProgramTotal As Boolean) As Utilities.DBFieldCollection
            Dim fc As New Utilities.DBFieldCollection()
            If isGrandFundedProgramTotal Then
                fc.Add(New Utilities.DBField(sch.Transfer.TableName, sch.Transfer.Fn(BillingFundedProgramNegativeBalanceTransfer.Fields.Transferred_Cost), Fields.Total_Funded_Program_Transferred_Cost.ToString, GetType(Decimal), , Utilities.DBField.SqlAggregateType.Sum))
                fc.Add(New Utilities.DBField(sch.Transfer.TableName, sch.Transfer.Fn(BillingFundedProgramNegativeBalanceTransfer.Fields.Foreign_Currency_Transferred_Cost), Fields.Total_Funded_Program_Foreign_Currency_Transferred_Cost.ToString, GetType(Decimal), , Utilities.DBField.SqlAggregateType.Sum))
            Else
                fc.Add(sch.Transfer(BillingFundedProgramNegativeBalanceTransfer.Fields.Transferred_Cost), Fields.Total_Account_Transferred_Cost.ToString, Utilities.DBField.SqlAggregateType.Sum)
                fc.Add(sch.Transfer(BillingFundedProgramNegativeBalanceTransfer.Fields.Foreign_Currency_Transferred_Cost), Fields.Total_Account_Foreign_Currency_Transferred_Cost.ToString, Utilities.DBField.SqlAggregateType.Sum)
            End If

            Return fc
        End Function


#End Region

    End Class

    Partial Public Class FundedProgramResolvedTransferSummary
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' GUID and Resolution_Date identify the resolution main record; the other two members are
        ''' sums over its detail rows.
        ''' </summary>
        Public Enum Fields
            GUID
            Resolution_Date
            Total_Account_Resolved_Cost
            Total_Account_Foreign_Currency_Resolved_Cost


        End Enum


        ''' <summary>
        ''' Returns the same two action class names as the underfunded-transfers view.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim props = New DBSchema.MetaSchemaProperties
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BillingAccountFunding")

            Return props
        End Function

#Region " Provider Methods "

        ''' <summary>
        ''' GUID and Resolution_Date are tagged Group and the cost columns Sum, which is what the
        ''' GROUP BY in CreateViewSelectQueryText is built from.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim sch As New ViewSchema

            Dim fc As New Utilities.DBFieldCollection()
            fc.Add(sch.Main(BillingFundedProgramPartialTransferResolutionMain.Fields.GUID), Fields.GUID.ToString, Utilities.DBField.SqlAggregateType.Group)
            fc.Add(sch.Main(BillingFundedProgramPartialTransferResolutionMain.Fields.Resolution_Date), Fields.Resolution_Date.ToString, Utilities.DBField.SqlAggregateType.Group)

            fc.Add(sch.Detail(BillingFundedProgramPartialTransferResolutionDetail.Fields.Total_Account_Resolved_Cost), Fields.Total_Account_Resolved_Cost.ToString, Utilities.DBField.SqlAggregateType.Sum)
            fc.Add(sch.Detail(BillingFundedProgramPartialTransferResolutionDetail.Fields.Total_Account_Foreign_Currency_Resolved_Cost), Fields.Total_Account_Foreign_Currency_Resolved_Cost.ToString, Utilities.DBField.SqlAggregateType.Sum)

            Return fc
        End Function

        ''' <summary>
        ''' Joins main to detail on TransferResolutionMainGUID and groups by main GUID and date,
        ''' giving one row per main record. Because the join is inner, main records with no details
        ''' are left out. Example: a main record with details of 40 and 60 yields one row with
        ''' Total_Account_Resolved_Cost 100.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim str As New System.Text.StringBuilder(1024)
                'Select
                str.Append(CreateSelectClause(ViewFields, databaseType))
                'From
                str.Append(FROM)
                'Relationships
                Dim sch As New ViewSchema
                Dim sqlJoin As New CoreBase.Root.DAOCore.DAOSqlJoin(str)
                sqlJoin.AddInnerJoin(sch.Main.TableName, sch.Main.Fn(BillingFundedProgramPartialTransferResolutionMain.Fields.GUID), sch.Detail.TableName, sch.Detail.Fn(BillingFundedProgramPartialTransferResolutionDetail.Fields.TransferResolutionMainGUID), True)

                str.Append(CreateGroupByClause(ViewFields, databaseType))

                Return str.ToString
            End Get
        End Property

        ''' <summary>
        ''' The prefix "FundedProgramResolvedTransferSummary." is added only when includeViewName is
        ''' True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then Return "FundedProgramResolvedTransferSummary." & whichField.ToString
                Return whichField.ToString
            End Get
        End Property

#End Region

    End Class

End Class
End Namespace
