' Defines a database view that shows imported vendor call records in one column layout, whether or
' not they have been billed. Two shared builders list the columns for each branch. The unbilled
' branch reads live call records joined to their import file, invoice, vendor, customer code,
' site, organisation and exchange-rate tables. The billed branch reads mostly from billing-period
' copies of those calls, plus the billing run and its import file. Both lists give every column an
' alias from the Fields enum, in the same order, and CreateViewSelectQueryText joins the billed
' and unbilled SELECT text with UNIONALL.
Imports Unique.CAIRS.Common.Schema.Table
Imports Unique.CoreMeta
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View

        ''' <summary>
        ''' A view that combines imported call data from both
        ''' unbilled and billed vendor invoices.
        ''' </summary>
        Partial Public Class VendorImportCallDetailAll : Implements IClsDatabaseView
            Implements Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' Get the Call Detail Fields that match between the Billed and Unbilled side.
            ''' </summary>
            Friend Shared Function GetFields_Unbilled(sch As QuerySchema) As DBFieldCollection
                ' Builds the column list for the unbilled branch. Column position matters, because
                ' a UNION pairs columns by position, not by alias. Any column added, removed or
                ' moved here must be mirrored at the same place in GetFields_Billed. Otherwise
                ' values land under the wrong heading, or the union fails on a column count or
                ' type mismatch.
                Dim result As New DBFieldCollection
                ' Each alias is the enum member's name from ToString, so renaming a Fields member
                ' renames this column of the view.
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.GUID), Fields.GUID.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.VendorInvoiceFileGUID), Fields.VendorInvoiceFileGUID.ToString)
                ' The invoice GUID is not taken from the call record on this branch; it comes from
                ' the import file the call was loaded from. The billed branch reads it straight
                ' from its own row.
                result.Add(sch.File(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), Fields.VendorInvoiceGUID.ToString)
                ' Call_Date and Call_Time are both computed from the single Call_Date_and_Time
                ' column. The definition text is a SQL expression that already holds the column
                ' reference returned by Fn. IncludeTableNameWhenBuildingTextForDbView is therefore
                ' turned off, so the builder does not put a table name in front of the expression,
                ' while the table name is still passed as the field's table.
                result.Add(New DBField(sch.CallRecord.TableName, GetDateFieldDef(sch.CallRecord.Fn(VendorImportedCallRecord.Fields.Call_Date_and_Time)), Fields.Call_Date.ToString, GetType(DateTime)) With {
                    .IncludeTableNameWhenBuildingTextForDbView = False
                })
                ' Typed DateTime even though only the time of day carries meaning, because
                ' GetTimeFieldDef leaves the value as a datetime on the base date.
                result.Add(New DBField(sch.CallRecord.TableName, GetTimeFieldDef(sch.CallRecord.Fn(VendorImportedCallRecord.Fields.Call_Date_and_Time)), Fields.Call_Time.ToString, GetType(DateTime)) With {
                    .IncludeTableNameWhenBuildingTextForDbView = False
                })
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Extension), Fields.Extension.ToString)
                ' Customer code, site name and organisation details are looked up through joined
                ' tables on this branch. The billed branch reads the same aliases from columns
                ' stored on the billed call row.
                result.Add(sch.CustomerCode(BillingCustomerCode.Fields.Customer_Code), Fields.Customer_Code.ToString)
                ' The site and organisation GUIDs go through AddWithoutRelationship rather than
                ' Add, and the billed branch does the same for its two matching columns.
                result.AddWithoutRelationship(sch.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.SiteGUID), Fields.SiteGUID.ToString)
                result.Add(sch.Site(Table.Site.Fields.Site), Fields.Site.ToString)
                result.AddWithoutRelationship(sch.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                result.Add(sch.OrganizationPath(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
                result.Add(sch.OrganizationPath(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Commercial_Number), Fields.Commercial_Number.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Call_Type), Fields.Call_Type.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Auth_Code), Fields.Auth_Code.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Country), Fields.Country.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.State), Fields.State.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.City), Fields.City.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Called_Number), Fields.Called_Number.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Duration_In_Seconds), Fields.Duration_In_Seconds.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Data_Usage_In_KB), Fields.Data_Usage_In_KB.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Cost), Fields.Cost.ToString)
                ' Currency symbol and billing currency both come from the exchange-rate header
                ' table here. On the billed branch only the symbol does, and the billing currency
                ' is read from the billed call row.
                result.Add(sch.ExchangeRateMain(CurrencyExchangeRateMain.Fields.Currency_Symbol), Fields.Currency_Symbol.ToString)
                result.Add(sch.ExchangeRateMain(CurrencyExchangeRateMain.Fields.Billing_Currency), Fields.Billing_Currency.ToString)
                ' The exchange rate comes from the exchange-rate detail table on both branches.
                result.Add(sch.ExchangeRateDetail(CurrencyExchangeRateDetail.Fields.Exchange_Rate), Fields.Exchange_Rate.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Tariff), Fields.Tariff.ToString)
                ' Filled from the call record's Foreign_Currency column; the billed branch fills
                ' the same alias from its Foreign_Currency_Cost column.
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Foreign_Currency), Fields.Foreign_Currency.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_1), Fields.Vendor_Call_Miscellaneous_1.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_2), Fields.Vendor_Call_Miscellaneous_2.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_3), Fields.Vendor_Call_Miscellaneous_3.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_4), Fields.Vendor_Call_Miscellaneous_4.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_5), Fields.Vendor_Call_Miscellaneous_5.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_6), Fields.Vendor_Call_Miscellaneous_6.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_7), Fields.Vendor_Call_Miscellaneous_7.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_8), Fields.Vendor_Call_Miscellaneous_8.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_9), Fields.Vendor_Call_Miscellaneous_9.ToString)
                result.Add(sch.CallRecord(VendorImportedCallRecord.Fields.Vendor_Call_Miscellaneous_10), Fields.Vendor_Call_Miscellaneous_10.ToString)
                ' Unbilled calls have no billing run, so this column is the literal NULL with an
                ' empty table name. It is typed Date so that it still matches the billed branch's
                ' run creation date at this position in the union.
                result.Add(New DBField(String.Empty, "NULL", Fields.Billing_Run_Creation_Date.ToString, GetType(Date)))
                ' Invoice number, invoice date, vendor name and customer number come from the
                ' invoice and vendor tables joined to the call on this branch.
                result.Add(sch.Invoice(VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
                result.Add(sch.Invoice(VendorInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
                result.Add(sch.Vendor(Table.Vendor.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
                result.Add(sch.Invoice(VendorInvoice.Fields.Customer_Number), Fields.Customer_Number.ToString)
                ' File name comes from the vendor invoice import file; the billed branch takes it
                ' from the billing-period import file instead.
                result.Add(sch.File(VendorInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString)
                ' A new collection is built on every call, so callers can change the result
                ' without affecting later calls.
                Return result
            End Function

            ''' <summary>
            ''' Get the Call Detail Fields that match between the Billed and Unbilled side.
            ''' </summary>
            Friend Shared Function GetFields_Billed(sch As QuerySchema) As DBFieldCollection
                ' Builds the billed branch's column list, with the same aliases in the same order
                ' as GetFields_Unbilled. Most values come straight from the
                ' BillingPeriodImportedCalls row, which carries its own customer, site,
                ' organisation, invoice and vendor columns. Only the exchange-rate tables, the
                ' billing run and the billing-period import file are read through other tables.
                Dim result As New DBFieldCollection
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.GUID), Fields.GUID.ToString)
                ' The source column is VendorImportFileGUID, but it is published under the
                ' VendorInvoiceFileGUID alias to match the unbilled branch.
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.VendorImportFileGUID), Fields.VendorInvoiceFileGUID.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.VendorInvoiceGUID), Fields.VendorInvoiceGUID.ToString)
                ' Same date and time expressions as the unbilled branch, applied to the billed
                ' call's timestamp. This keeps both branches producing identically shaped
                ' Call_Date and Call_Time columns.
                result.Add(New DBField(sch.BPICalls.TableName, GetDateFieldDef(sch.BPICalls.Fn(BillingPeriodImportedCalls.Fields.Call_Date_and_Time)), Fields.Call_Date.ToString, GetType(DateTime)) With {
                    .IncludeTableNameWhenBuildingTextForDbView = False
                })
                result.Add(New DBField(sch.BPICalls.TableName, GetTimeFieldDef(sch.BPICalls.Fn(BillingPeriodImportedCalls.Fields.Call_Date_and_Time)), Fields.Call_Time.ToString, GetType(DateTime)) With {
                    .IncludeTableNameWhenBuildingTextForDbView = False
                })
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Extension), Fields.Extension.ToString)
                ' Customer code is read from the billed row itself rather than from a customer
                ' code table, unlike the unbilled branch.
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Customer_Code), Fields.Customer_Code.ToString)
                result.AddWithoutRelationship(sch.BPICalls(BillingPeriodImportedCalls.Fields.SiteGUID), Fields.SiteGUID.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Site), Fields.Site.ToString)
                result.AddWithoutRelationship(sch.BPICalls(BillingPeriodImportedCalls.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Organization_Name), Fields.Organization_Name.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Organization_Path), Fields.Organization_Path.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Commercial_Number), Fields.Commercial_Number.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Call_Type), Fields.Call_Type.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Auth_Code), Fields.Auth_Code.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Country), Fields.Country.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.State), Fields.State.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.City), Fields.City.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Called_Number), Fields.Called_Number.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Duration_In_Seconds), Fields.Duration_In_Seconds.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Data_Usage_In_KB), Fields.Data_Usage_In_KB.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Cost), Fields.Cost.ToString)
                result.Add(sch.ExchangeRateMain(CurrencyExchangeRateMain.Fields.Currency_Symbol), Fields.Currency_Symbol.ToString)
                ' Billing currency is taken from the billed call row, while the symbol beside it
                ' still comes from the exchange-rate header.
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Billing_Currency), Fields.Billing_Currency.ToString)
                result.Add(sch.ExchangeRateDetail(CurrencyExchangeRateDetail.Fields.Exchange_Rate), Fields.Exchange_Rate.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Tariff), Fields.Tariff.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Foreign_Currency_Cost), Fields.Foreign_Currency.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_1), Fields.Vendor_Call_Miscellaneous_1.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_2), Fields.Vendor_Call_Miscellaneous_2.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_3), Fields.Vendor_Call_Miscellaneous_3.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_4), Fields.Vendor_Call_Miscellaneous_4.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_5), Fields.Vendor_Call_Miscellaneous_5.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_6), Fields.Vendor_Call_Miscellaneous_6.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_7), Fields.Vendor_Call_Miscellaneous_7.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_8), Fields.Vendor_Call_Miscellaneous_8.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_9), Fields.Vendor_Call_Miscellaneous_9.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Call_Miscellaneous_10), Fields.Vendor_Call_Miscellaneous_10.ToString)
                ' This is the one column that holds data on this branch but is a literal NULL on
                ' the unbilled one: the creation date of the billing run.
                result.Add(sch.Run(BillingPeriodRun.Fields.Creation_Date), Fields.Billing_Run_Creation_Date.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
                result.Add(sch.BPICalls(BillingPeriodImportedCalls.Fields.Customer_Number), Fields.Customer_Number.ToString)
                ' File name comes from the billing-period copy of the import file, matching the
                ' File_Name alias at the end of the unbilled list.
                result.Add(sch.BPIImportFile(BillingPeriodInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString)
                Return result
            End Function

            ''' <summary>
            ''' Create a string representing a SQL calculated field that removes the time from
            ''' a given datetime field.
            ''' </summary>
            Friend Shared Function GetDateFieldDef(originalFieldName As String) As String
                ' Relies on SQL Server's DATEDIFF and DATEADD, where 0 stands for the base date.
                ' DATEDIFF counts the day boundaries from the base date to the value, and DATEADD
                ' adds that many days back onto the base date. The result is midnight of the
                ' value's own day: a value at 14:30 on day 45000 after the base gives 45000, which
                ' becomes that day at 00:00.
                Return $"DATEADD(dd, DATEDIFF(dd, 0, {originalFieldName}), 0)"
            End Function

            ''' <summary>
            ''' Create a string representing a SQL calculated field that removes the date
            ''' and returns just the time for a given datetime field.
            ''' </summary>
            Friend Shared Function GetTimeFieldDef(originalFieldName As String) As String
                ' Subtracting an integer from a SQL Server datetime subtracts that many days.
                ' Taking away the day count therefore leaves the time of day on the base date
                ' itself: a value at 14:30 on day 45000, minus 45000, gives 14:30 on day 0. The
                ' field text appears twice in the expression, so it is evaluated twice.
                Return $"{originalFieldName} - DATEDIFF(dd, 0, {originalFieldName})"
            End Function

            ''' <summary>
            ''' Returns the SQL text to select the fields
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' The billed SELECT comes first, and in a UNION the result's column names are
                    ' taken from the first SELECT. The billed branch's aliases therefore name the
                    ' view's columns. The capacity of 1024 only sets the starting buffer size, and
                    ' longer text grows it.
                    Dim result As New System.Text.StringBuilder(1024)
                    ' The same databaseType is handed to both branch builders, so both halves of
                    ' the union are generated for one database type.
                    CreateSelectFromBilled(result, databaseType)
                    result.Append(UNIONALL)
                    CreateSelectFromUnbilled(result, databaseType)
                    Return result.ToString
                End Get
            End Property
            ''' <summary>
            ''' Names the view's columns. Each member's ToString is used as the alias on both
            ''' branches, so these members double as the column names callers read from the view.
            ''' </summary>
            Public Enum Fields
                GUID
                VendorInvoiceFileGUID
                VendorInvoiceGUID
                Call_Date
                Call_Time
                Extension
                Customer_Code
                SiteGUID
                Site
                OrganizationGUID
                Organization_Name
                Organization_Path
                Commercial_Number
                Call_Type
                Auth_Code
                Country
                State
                City
                Called_Number
                Duration_In_Seconds
                Data_Usage_In_KB
                Cost
                Currency_Symbol
                Billing_Currency
                Exchange_Rate
                Tariff
                Foreign_Currency
                Vendor_Call_Miscellaneous_1
                Vendor_Call_Miscellaneous_2
                Vendor_Call_Miscellaneous_3
                Vendor_Call_Miscellaneous_4
                Vendor_Call_Miscellaneous_5
                Vendor_Call_Miscellaneous_6
                Vendor_Call_Miscellaneous_7
                Vendor_Call_Miscellaneous_8
                Vendor_Call_Miscellaneous_9
                Vendor_Call_Miscellaneous_10
                Billing_Run_Creation_Date
                Invoice_Number
                Invoice_Date
                Vendor_Name
                Customer_Number
                File_Name
                ServiceDuration
            End Enum
        End Class
    End Class
End Namespace
