' Describes a database view of invoice discrepancy transfers, where each row carries the billing
' run's creation date and its billing period's start and end dates. GetFields pairs source columns
' from the aliases on ViewSchema with view column names taken from the Fields enum, and ViewFields
' builds that list once per instance into m_DbFields. CreateViewSelectQueryText turns the cached
' list into the SELECT clause, then appends FROM and two left outer joins on the same
' StringBuilder. Fn and ViewFieldItem let callers address columns by enum member instead of by
' string.
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceDiscrepancyTransferHistory
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, listing three action class names;
        ''' nothing is cached.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim MSP As New Meta.DBSchema.MetaSchemaProperties
            MSP.ActionClass.Add("Vendor")
            MSP.ActionClass.Add("VendorInvoice")
            MSP.ActionClass.Add("BillingAccount")

            Return MSP
        End Function


        ''' <summary>
        ''' Each Add takes a source field from a ViewSchema alias and a view column name from
        ''' Fields.ToString, so renaming an enum member renames the view column and also changes the
        ''' key that ViewFieldItem looks up.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim sch As New VendorInvoiceDiscrepancyTransferHistory.ViewSchema

            Dim fieldList As New Utilities.DBFieldCollection

            fieldList.Add(sch.Transfer(BillingPeriodInvoice.Fields.GUID), Fields.GUID.ToString)

            fieldList.Add(sch.Transfer(BillingPeriodInvoice.Fields.Vendor_Name), Fields.Vendor_Name.ToString)

            fieldList.Add(sch.Transfer(BillingPeriodInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)

            fieldList.Add(sch.Transfer(BillingPeriodInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)

            fieldList.Add(sch.Transfer(BillingPeriodInvoice.Fields.Discrepancy_Transfer_Amount), Fields.Discrepancy_Transfer_Amount.ToString)

            fieldList.Add(sch.Transfer(BillingPeriodInvoice.Fields.Foreign_Currency_Discrepancy_Transfer_Amount), Fields.Foreign_Currency_Discrepancy_Transfer_Amount.ToString)


            ' The run's Creation_Date is exposed under a different view name, Bill_Creation_Date.
            fieldList.Add(sch.BillingRun(BillingPeriodRun.Fields.Creation_Date), Fields.Bill_Creation_Date.ToString)

            fieldList.Add(sch.BillingPeriod(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)

            fieldList.Add(sch.BillingPeriod(BillingPeriod.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)

            Return fieldList
        End Function


        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim SelectQuery As New System.Text.StringBuilder(1024)

                SelectQuery.Append(CreateSelectClause(ViewFields, databaseType))
                SelectQuery.Append(FROM)

                Dim sch As New ViewSchema
                Dim SqlJoin As New CoreBase.Root.DAOCore.DAOSqlJoin(SelectQuery)

                ' Because this join starts from the transfer alias as a left outer join, a
                ' transfer with no matching run still appears, with null run and period columns;
                ' the True flag is passed only on this first join of the chain.
                SqlJoin.AddLeftOuterJoin(sch.Transfer.TableName, sch.Transfer.Fn(BillingPeriodInvoice.Fields.BillingRunGUID), sch.BillingRun.TableName, sch.BillingRun.Fn(BillingPeriodRun.Fields.GUID), True)

                ' This join's ON clause refers to the run alias, so it must stay after the run
                ' join above.
                SqlJoin.AddLeftOuterJoin(sch.BillingRun.TableName, sch.BillingRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), sch.BillingPeriod.TableName, sch.BillingPeriod.Fn(BillingPeriod.Fields.GUID))

                Return SelectQuery.ToString()

            End Get
        End Property

        'wrapper so we only need to check if m_dbFields is nothing in one place    
        ' This is the function to call 
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built on first access and reused for the life of the instance;
                ' CreateViewSelectQueryText and ViewFieldItem both read through this.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.VendorInvoiceDiscrepancyTransferHistory.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Example: Fn(Fields.Invoice_Date, True) returns
        ''' "VendorInvoiceDiscrepancyTransferHistory.Invoice_Date", and with False only
        ''' "Invoice_Date".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "VendorInvoiceDiscrepancyTransferHistory." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Member names are the view's column names via ToString and are listed in the same order
        ''' GetFields adds them.
        ''' </summary>
        Public Enum Fields
            GUID
            Vendor_Name
            Invoice_Number
            Invoice_Date
            Discrepancy_Transfer_Amount
            Foreign_Currency_Discrepancy_Transfer_Amount
            Bill_Creation_Date
            Billing_Start_Date
            Billing_End_Date
        End Enum
    End Class
End Class
End Namespace
