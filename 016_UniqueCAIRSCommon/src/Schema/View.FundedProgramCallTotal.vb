' Describes a database view that lists each funded program's billing-account associations
' alongside totals of their not-yet-billed call costs. CreateViewSelectQueryText builds the
' program, association and account joins, then has AddCrossApply append two CROSS APPLY
' subqueries: one per association and vendor, and one for the whole funded program.
' GetCrossSelectFields supplies each subquery's select list. The join helper shares the query's
' builder, so it writes each subquery's joins between that subquery's FROM and WHERE. ViewFields
' caches its collection in m_DbFields, and ViewFieldItem looks entries up by enum member name.
Namespace Schema
Partial Public Class View
    Partial Public Class FundedProgramCallTotal
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Member names serve both as column aliases and as the keys ViewFieldItem looks up, so
        ''' renaming a member changes both. Vendor_Name, the two Pending_Account_ members and
        ''' Pending_Funded_Program_Charges are the aliases that the cross-applied subqueries
        ''' produce.
        ''' </summary>
        Public Enum Fields
            Vendor_Name 'Vendor First Header . Vendor.Vendor_Name
            Pending_Account_Charges 'Vendor First Header . Sum(CallRecord.Cost)
            ''' <summary>
            ''' GetCrossSelectFields fills this alias with the sum of CallRecord's Foreign_Currency
            ''' column.
            ''' </summary>
            Pending_Account_Foreign_Currency_Charges 'Vendor First Header . Sum(CallRecord.Foreign_Currency_Cost)

            Pending_Funded_Program_Charges 'Funding Program Length Header  . Sum(CallRecord.Cost)
            GUID
            Account_Number
            BillingAccountGUID
            Funds_Center
            Fund
            Functional_Area
            Funded_Program
            Additional_Fund_Information
            Available_Allotment
            Remaining_Balance
        End Enum

#Region " Provider Methods "
        ''' <summary>
        ''' Fields.Fund with includeViewName True gives "FundedProgramCallTotal.Fund"; with False it
        ''' gives "Fund".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then Return "FundedProgramCallTotal." & whichField.ToString
                Return whichField.ToString
            End Get
        End Property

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
                Return View.FundedProgramCallTotal.ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Produces SELECT &lt;view fields&gt; FROM program joined to associations and accounts,
        ''' then CROSS APPLY (...) AS TOTALS, then CROSS APPLY (...) AS GrandTOTALS, in the order of
        ''' the two AddCrossApply calls below.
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

                ' True is passed only on this first join after FROM; the later join starts from a
                ' table already named.
                sqlJoin.AddInnerJoin(sch.BillingFundedProgram.TableName, sch.BillingFundedProgram.Fn(BillingFundedProgram.Fields.GUID), sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), True)
                sqlJoin.AddInnerJoin(sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID))

                'Vendor Total Query
                AddCrossApply(str, sch, sqlJoin, databaseType, False)
                'Grand Total Query
                AddCrossApply(str, sch, sqlJoin, databaseType, True)

                Return str.ToString
            End Get
        End Property

        ''' <summary>
        ''' Appends one parenthesised subquery correlated to the current outer association row. The
        ''' subquery's own copy of the association table is aliased InnerAssoc, and the WHERE ties
        ''' it to the outer row, by association GUID for TOTALS or by FundedProgramGUID for
        ''' GrandTOTALS. Example: program P links accounts A and B; on A's row TOTALS sums only A's
        ''' pending calls, while GrandTOTALS sums the calls of both A and B.
        ''' </summary>
        Private Overloads Sub AddCrossApply(ByVal str As System.Text.StringBuilder, ByVal sch As ViewSchema, ByVal join As CoreBase.Root.DAOCore.DAOSqlJoin, ByVal databaseType As Unique.Utilities.DBField.EnumDBType, ByVal isGrandFundedProgramTotal As Boolean)
            str.Append(CROSSAPPLY)
            str.Append("(")


            Dim crossSelect = GetCrossSelectFields(sch, isGrandFundedProgramTotal)
            str.Append(View.CreateSelectClause(crossSelect, databaseType))
            str.Append(FROM)

            ' These joins must come after FROM and before WHERE is appended, because the helper
            ' writes into the same builder. They lead from call records through import file and
            ' invoice to vendor, then to the billing account.
            join.AddInnerJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.VendorMediaImportPrjFileGUID), sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID), True)
            join.AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(VendorInvoice.Fields.GUID))
            join.AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(VendorInvoice.Fields.VendorGUID), sch.Vendor.TableName, sch.Vendor.Fn(Vendor.Fields.GUID))
            join.AddInnerJoin(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.BACGUID), sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID))

            join.AddInnerJoin(sch.BillingAccount.TableName, sch.BillingAccount.Fn(BillingAccount.Fields.GUID), sch.BillingFundedProgramAccountAssoc.TableName, sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), , "InnerAssoc")

            str.Append(WHERE)

            If isGrandFundedProgramTotal Then
                str.Append(Utilities.ADOMod.SQLCompareFieldExpr(sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID, True), "InnerAssoc." & sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID)))
            Else
                str.Append(Utilities.ADOMod.SQLCompareFieldExpr(sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.GUID, True), "InnerAssoc." & sch.BillingFundedProgramAccountAssoc.Fn(BillingFundedProgramAccountAssoc.Fields.GUID)))
            End If
            str.Append([AND])
            ' Only call records whose BilledHistoryGUID IS NULL are counted, which makes these
            ' totals pending charges.
            str.Append(Utilities.ADOMod.SQLExpr(sch.CallRecord.Fn(CallRecord.Fields.BilledHistoryGUID, True), " IS ", DBNull.Value, GetType(Guid)))
            ' The grand total has no GROUP BY, so it returns exactly one row even when no calls
            ' match, with a NULL sum in that case. The per-account subquery is grouped by vendor,
            ' so each outer row repeats once per vendor. An account with no pending calls gets no
            ' rows, and CROSS APPLY then drops it from the view.
            If isGrandFundedProgramTotal Then
                str.Append(")" & " AS GrandTOTALS ")
            Else
                str.Append(CreateGroupByClause(crossSelect, databaseType))
                str.Append(")" & " AS TOTALS ")
            End If
        End Sub

        ''' <summary>
        ''' The grand total uses one summed Cost column. The per-account list sums Cost and
        ''' Foreign_Currency and tags the vendor name as Group, which is what the GROUP BY in
        ''' AddCrossApply is built from.
        ''' </summary>
        Private Function GetCrossSelectFields(ByVal sch As ViewSchema, ByVal isGrandFundedProgramTotal As Boolean) As Utilities.DBFieldCollection
            Dim fc As New Utilities.DBFieldCollection

            If isGrandFundedProgramTotal Then
                fc.Add(New Utilities.DBField(sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.Cost), Fields.Pending_Funded_Program_Charges.ToString, GetType(Decimal), , Utilities.DBField.SqlAggregateType.Sum))
            Else
                fc.Add(sch.CallRecord(CallRecord.Fields.Cost), Fields.Pending_Account_Charges.ToString, Utilities.DBField.SqlAggregateType.Sum)
                fc.Add(sch.CallRecord(CallRecord.Fields.Foreign_Currency), Fields.Pending_Account_Foreign_Currency_Charges.ToString, Utilities.DBField.SqlAggregateType.Sum)
                fc.Add(sch.Vendor(Vendor.Fields.Vendor_Name), Fields.Vendor_Name.ToString, Utilities.DBField.SqlAggregateType.Group)
            End If

            Return fc
        End Function

#End Region

    End Class
End Class
End Namespace
