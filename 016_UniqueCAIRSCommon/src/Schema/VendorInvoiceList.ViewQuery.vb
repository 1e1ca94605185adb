' Defines a view that lists vendor invoices from two sources combined with UNION ALL: invoices
' already copied into billing periods and joined to their billing run, and vendor invoices that
' have no billed counterpart yet. CreateViewSelectQueryText creates one ViewSchema and hands it to
' CreateSelectFromBilled and CreateSelectFromUnbilled, so both halves and their column lists refer
' to the same table aliases. Each half writes its own SELECT clause, FROM and joins into the
' shared StringBuilder, with UNIONALL appended between them. ViewFields caches the column list in
' m_DbFields, and Fn and ViewFieldItem map Fields members to column names.
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceList
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Takes the caller's ViewSchema so that the aliases named here match the ones
        ''' CreateSelectFromBilled joins. UNION ALL pairs columns by position, not by name, so this
        ''' order and count must line up column for column with the list GetFields_Unbilled returns.
        ''' Inserting a column here alone shifts every later column into the wrong place for the
        ''' unbilled rows.
        ''' </summary>
        Private Function GetFields_Billed(sch As ViewSchema) As Utilities.DBFieldCollection
            Dim fieldList As New Utilities.DBFieldCollection
            With sch

                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.GUID), Fields.GUID.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Payment_Due_Date), Fields.Payment_Due_Date.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Customer_Number), Fields.Customer_Number.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Billing_Currency), Fields.Billing_Currency.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Total_Invoice_Amount), Fields.Total_Invoice_Amount.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Foreign_Currency_Total_Invoice_Amount), Fields.Foreign_Currency_Total_Invoice_Amount.ToString)

                ' These three columns come from the run alias, which CreateSelectFromBilled
                ' inner-joins on BillingRunGUID, and they are renamed with a Billing_Run prefix in
                ' the view.
                fieldList.Add(.Run(BillingPeriodRun.Fields.Creation_Date), Fields.Billing_Run_Creation_Date.ToString)
                fieldList.Add(.Run(BillingPeriodRun.Fields.Effective_Date_For_Exchange_Rate), Fields.Billing_Run_Effective_Date_for_Exchange_Rate.ToString)
                fieldList.Add(.Run(BillingPeriodRun.Fields.Release_Date), Fields.Billing_Run_Release_Date.ToString)

                ' Ten information slots, ten state slots and five date slots follow, each kept
                ' under the same numbered name in the view.
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_1), Fields.Miscellaneous_Invoice_Information_1.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_2), Fields.Miscellaneous_Invoice_Information_2.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_3), Fields.Miscellaneous_Invoice_Information_3.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_4), Fields.Miscellaneous_Invoice_Information_4.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_5), Fields.Miscellaneous_Invoice_Information_5.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_6), Fields.Miscellaneous_Invoice_Information_6.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_7), Fields.Miscellaneous_Invoice_Information_7.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_8), Fields.Miscellaneous_Invoice_Information_8.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_9), Fields.Miscellaneous_Invoice_Information_9.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Information_10), Fields.Miscellaneous_Invoice_Information_10.ToString)

                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_1), Fields.Miscellaneous_Invoice_State_1.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_2), Fields.Miscellaneous_Invoice_State_2.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_3), Fields.Miscellaneous_Invoice_State_3.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_4), Fields.Miscellaneous_Invoice_State_4.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_5), Fields.Miscellaneous_Invoice_State_5.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_6), Fields.Miscellaneous_Invoice_State_6.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_7), Fields.Miscellaneous_Invoice_State_7.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_8), Fields.Miscellaneous_Invoice_State_8.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_9), Fields.Miscellaneous_Invoice_State_9.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_State_10), Fields.Miscellaneous_Invoice_State_10.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Date_1), Fields.Miscellaneous_Invoice_Date_1.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Date_2), Fields.Miscellaneous_Invoice_Date_2.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Date_3), Fields.Miscellaneous_Invoice_Date_3.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Date_4), Fields.Miscellaneous_Invoice_Date_4.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Miscellaneous_Invoice_Date_5), Fields.Miscellaneous_Invoice_Date_5.ToString)
                fieldList.Add(.BilledInvoice(BillingPeriodInvoice.Fields.Invoice_Notes), Fields.Invoice_Notes.ToString)

            End With
            Return fieldList
        End Function
        ''' <summary>
        ''' In SQL the result's column names come from the first SELECT, so the billed half, which
        ''' is built first here, sets the view's column names.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim select_query As New System.Text.StringBuilder(1024)
                Dim sch As New VendorInvoiceList.ViewSchema

                CreateSelectFromBilled(select_query, sch, databaseType)
                ' UNION ALL keeps duplicates and removes no overlap; keeping an invoice out of
                ' both halves is left to the WHERE in CreateSelectFromUnbilled.
                select_query.Append(UNIONALL)
                CreateSelectFromUnbilled(select_query, sch, databaseType)

                Return select_query.ToString
            End Get
        End Property

        ''' <summary>
        ''' Selects vendor invoices that have no billed copy: the billed alias is left outer joined
        ''' on equal GUIDs, and the WHERE keeps only rows where that join found nothing. Example: an
        ''' invoice whose GUID also appears in the billed table is dropped here and shows only in
        ''' the billed half, while an invoice with no such row comes back once, from here.
        ''' </summary>
        Private Sub CreateSelectFromUnbilled(str As Text.StringBuilder, sch As ViewSchema, databaseType As Utilities.DBField.EnumDBType)
            str.Append(CreateSelectClause(GetFields_Unbilled(sch), databaseType))
            str.Append(FROM)
            Dim sqlJoin As New CoreBase.Root.DAOCore.DAOSqlJoin(str)
            ' Inner join, so an invoice whose VendorGUID matches no vendor row is left out of the
            ' view entirely.
            sqlJoin.AddInnerJoin(sch.Invoice.TableName, sch.Invoice.Fn(VendorInvoice.Fields.VendorGUID), sch.Vendor.TableName, sch.Vendor.Fn(Vendor.Fields.GUID), True)
            ' Left outer join, so invoices without an exchange rate record still appear.
            sqlJoin.AddLeftOuterJoin(sch.Invoice.TableName, sch.Invoice.Fn(VendorInvoice.Fields.CurrencyExchangeRateMainGUID), sch.Rate.TableName, sch.Rate.Fn(CurrencyExchangeRateMain.Fields.GUID))
            sqlJoin.AddLeftOuterJoin(sch.Invoice.TableName, sch.Invoice.Fn(VendorInvoice.Fields.GUID), sch.BilledInvoice.TableName, sch.BilledInvoice.Fn(BillingPeriodInvoice.Fields.GUID))

            ' The WHERE is appended after all joins and tests the billed alias's GUID with IS
            ' against DBNull, which passes only for invoices without a billed match.
            str.Append(WHERE)
            str.Append(Utilities.ADOMod.SQLExpr(sch.BilledInvoice.Fn(BillingPeriodInvoice.Fields.GUID, True), " IS ", DBNull.Value, GetType(Guid)))

        End Sub

        ''' <summary>
        ''' Billed rows need a matching run: the inner join drops any billed invoice whose
        ''' BillingRunGUID finds no run. This half has no WHERE, so every other billed row is
        ''' included.
        ''' </summary>
        Private Sub CreateSelectFromBilled(str As Text.StringBuilder, sch As ViewSchema, databaseType As Utilities.DBField.EnumDBType)
            str.Append(CreateSelectClause(GetFields_Billed(sch), databaseType))
            str.Append(FROM)
            Dim SqlJoin As New CoreBase.Root.DAOCore.DAOSqlJoin(str)
            SqlJoin.AddInnerJoin(sch.BilledInvoice.TableName, sch.BilledInvoice.Fn(BillingPeriodInvoice.Fields.BillingRunGUID), sch.Run.TableName, sch.Run.Fn(BillingPeriodRun.Fields.GUID), True)

        End Sub
        ''' <summary>
        ''' Example: Fn(Fields.Invoice_Date, True) gives "VendorInvoiceList.Invoice_Date", and
        ''' without the flag just "Invoice_Date".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "VendorInvoiceList." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        'wrapper so we only need to check if m_dbFields is nothing in one place    
        ' This is the function to call 
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built once per instance from GetFields on first access and then reused;
                ' ViewFieldItem reads through this same cache.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.VendorInvoiceList.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' Looks up the column by the enum member's name, the same string that was used as
                ' the key when the list was built.
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

End Class
End Namespace
