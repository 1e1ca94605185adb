' Builds the definition of a database view that stacks call-detail rows and charge-detail rows
' into one result with a shared column layout. CreateViewSelectQueryText writes one SELECT over
' the PortalDynamicCallDetail view and one over the PortalDynamicChargeDetail view, joined by the
' UNIONALL separator. Along the way it renames the date and vendor miscellaneous columns to this
' view's own names from the Fields enum. GetFields builds matching field definitions from the
' underlying import and run schemas, and ViewFields caches them in m_DbFields on first use so
' ViewFieldItem can look them up by enum name. DependentViews names the two source views, and
' GetMetaProperties adds lookup relationships and a display field to the view's metadata.
Option Explicit On
Option Strict On
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
    Partial Public Class View

        Partial Public Class SchemaPortalDynamicDetail
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

            ''' <summary>
            ''' Builds new metadata on every call. It adds two action class names and two
            ''' relationships: this view's BillingPeriodGUID column points to the GUID of
            ''' BillingPeriod, and VendorInvoiceGUID points to the GUID of BillingPeriodInvoice. It
            ''' also sets Item_Number_or_Name as the primary display field. Column names come from
            ''' Fn without the view prefix, so they must match the bare column names the SELECT
            ''' produces.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As DBSchema.MetaSchemaProperties = New DBSchema.MetaSchemaProperties
                properties.ActionClass.Add("Subscribers")
                properties.ActionClass.Add("BillingAccount")
                ' NewSingle pairs one column of this view with one column of the named target, and
                ' the target column text comes from that target's own Fields enum.
                properties.CustomRelationshipList.Add(DBSchema.ForeignKeyDefinition.NewSingle(ViewName, Fn(Fields.BillingPeriodGUID), "BillingPeriod", BillingPeriod.Fields.GUID.ToString))
                properties.CustomRelationshipList.Add(DBSchema.ForeignKeyDefinition.NewSingle(ViewName, Fn(Fields.VendorInvoiceGUID), "BillingPeriodInvoice", BillingPeriodInvoice.Fields.GUID.ToString))
                properties.PrimaryDisplayFieldList.Add(Fn(Fields.Item_Number_or_Name))
                Return properties
            End Function

            ''' <summary>
            ''' Produces the view's field definitions by taking each column's DBField from the
            ''' Transfer, Charges or Run schema exposed by qs. Where a second argument is passed to
            ''' Add, it is this view's name for the column and matches the alias written by the
            ''' SELECT. ViewFieldItem finds entries by these names, so renaming one here must be
            ''' matched in the Fields enum and in both SELECT halves.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim qs As New View.SchemaPortalDynamicDetail.QuerySchema
                Dim dbFields As DBFieldCollection = New DBFieldCollection

                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.Item_Number_or_Name))
                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.Call_Type))
                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.Cost))
                ' Charge_Date_and_Time from the Charges schema is registered as Date_and_Time, the
                ' alias both halves of the SELECT give it.
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Charge_Date_and_Time), Fields.Date_and_Time.ToString)

                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.Called_Number))
                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.Country))
                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.State))
                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.City))
                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.Duration_In_Seconds))
                dbFields.Add(qs.Transfer.DBFieldItem(BillingPeriodImportedTransfer.Fields.Data_Usage_In_KB))

                ' The ten vendor miscellaneous columns are registered under the shortened
                ' Vendor_Miscellaneous_N names, in the same 1 to 10 order as the SELECT.
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_1), Fields.Vendor_Miscellaneous_1.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_2), Fields.Vendor_Miscellaneous_2.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_3), Fields.Vendor_Miscellaneous_3.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_4), Fields.Vendor_Miscellaneous_4.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_5), Fields.Vendor_Miscellaneous_5.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_6), Fields.Vendor_Miscellaneous_6.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_7), Fields.Vendor_Miscellaneous_7.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_8), Fields.Vendor_Miscellaneous_8.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_9), Fields.Vendor_Miscellaneous_9.ToString)
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_10), Fields.Vendor_Miscellaneous_10.ToString)

                ' Key, customer, vendor and date columns close the list; BillingPeriodGUID and
                ' Release_Date are taken from the Run schema, the rest from Charges.
                dbFields.Add(qs.Run.DBFieldItem(BillingPeriodRun.Fields.BillingPeriodGUID))
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.CustomerCodeGUID))
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Customer_Code))
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Name))
                dbFields.Add(qs.Charges.DBFieldItem(BillingPeriodImportedCharges.Fields.Invoice_Date))
                dbFields.Add(qs.Run.DBFieldItem(BillingPeriodRun.Fields.Release_Date))
                Return dbFields
            End Function

            ''' <summary>
            ''' Returns the SQL body of the view: one SELECT over PortalDynamicCallDetail and one
            ''' over PortalDynamicChargeDetail. There is no WHERE clause, so every row of both views
            ''' is included. Both SELECTs list 27 columns in the same order, because a union pairs
            ''' columns by position and takes result column names from the first SELECT. Adding,
            ''' dropping or reordering a column on one side only misaligns or breaks the view.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' qs exposes the two source view schemas, CallDetail and Detail, whose Fn
                    ' gives their qualified or bare column names.
                    Dim qs As New View.SchemaPortalDynamicDetail.QuerySchema
                    ' The 1024 starting capacity is only a sizing hint; the builder grows as the
                    ' column list is appended twice.
                    Dim queryStatement As New System.Text.StringBuilder(1024)
                    Dim daoSql As New DAOSqlJoin(queryStatement)

                    ' Passing True to Fn prefixes the column with the source view's name and a
                    ' dot. Columns written without the prefix are still unambiguous because each
                    ' SELECT reads a single view.
                    queryStatement.Append(String.Format("SELECT {0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Item_Number_or_Name, True)))
                    ' NULL call types become the text 'Unknown'. The expression is aliased with
                    ' the bare Call_Type name so the result column keeps that name instead of
                    ' being left unnamed.
                    queryStatement.Append(String.Format("ISNULL({0},'Unknown') AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Call_Type, True), qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Call_Type)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Cost, True)))
                    ' The source column Charge_Date_and_Time is renamed to this view's
                    ' Date_and_Time, the name GetFields and the Fields enum use.
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Charge_Date_and_Time, True), Fields.Date_and_Time.ToString))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Called_Number)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Country)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.State)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.City)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Duration_in_Seconds)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Data_Usage_In_KB)))
                    ' Each Vendor_Charge_Miscellaneous_N becomes Vendor_Miscellaneous_N, for N
                    ' from 1 to 10, kept in step with GetFields and the enum.
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_1, True), Fields.Vendor_Miscellaneous_1.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_2, True), Fields.Vendor_Miscellaneous_2.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_3, True), Fields.Vendor_Miscellaneous_3.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_4, True), Fields.Vendor_Miscellaneous_4.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_5, True), Fields.Vendor_Miscellaneous_5.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_6, True), Fields.Vendor_Miscellaneous_6.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_7, True), Fields.Vendor_Miscellaneous_7.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_8, True), Fields.Vendor_Miscellaneous_8.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_9, True), Fields.Vendor_Miscellaneous_9.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_10, True), Fields.Vendor_Miscellaneous_10.ToString))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.BillingPeriodGUID)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.CustomerCodeGUID)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Customer_Code)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Vendor_Name)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.VendorInvoiceGUID)))
                    queryStatement.Append(String.Format("{0},", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Invoice_Date)))
                    ' The last column has no trailing comma, so a column added after Release_Date
                    ' needs a comma moved here, on both sides of the union.
                    queryStatement.Append(String.Format("{0}", qs.CallDetail.Fn(View.PortalDynamicCallDetail.Fields.Release_Date)))
                    ' The spaces around the view name keep the following UNIONALL text from
                    ' running into it.
                    queryStatement.Append(String.Format(" FROM {0} ", qs.CallDetail.ViewName))
                    queryStatement.Append(UNIONALL) '======================================================= SECOND UNION'
                    ' Aliases in this second SELECT do not name the result columns, since a union
                    ' takes names from the first SELECT. They are kept identical so each half
                    ' reads the same on its own.
                    queryStatement.Append(String.Format("SELECT {0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Item_Number_or_Name, True)))
                    ' The same 'Unknown' fallback as on the call side, so Call_Type is never NULL
                    ' in the combined result.
                    queryStatement.Append(String.Format("ISNULL({0},'Unknown') AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Call_Type, True), qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Call_Type)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Cost, True)))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Charge_Date_and_Time, True), Fields.Date_and_Time.ToString))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Called_Number)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Country)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.State)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.City)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Duration_in_Seconds)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Data_Usage_In_KB)))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_1, True), Fields.Vendor_Miscellaneous_1.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_2, True), Fields.Vendor_Miscellaneous_2.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_3, True), Fields.Vendor_Miscellaneous_3.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_4, True), Fields.Vendor_Miscellaneous_4.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_5, True), Fields.Vendor_Miscellaneous_5.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_6, True), Fields.Vendor_Miscellaneous_6.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_7, True), Fields.Vendor_Miscellaneous_7.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_8, True), Fields.Vendor_Miscellaneous_8.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_9, True), Fields.Vendor_Miscellaneous_9.ToString))
                    queryStatement.Append(String.Format("{0} AS {1},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Charge_Miscellaneous_10, True), Fields.Vendor_Miscellaneous_10.ToString))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.BillingPeriodGUID)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.CustomerCodeGUID)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Customer_Code)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Vendor_Name)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.VendorInvoiceGUID)))
                    queryStatement.Append(String.Format("{0},", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Invoice_Date)))
                    queryStatement.Append(String.Format("{0}", qs.Detail.Fn(View.PortalDynamicChargeDetail.Fields.Release_Date)))
                    ' The closing FROM of the charge side; nothing follows it, so no filter,
                    ' grouping or ordering is applied to the union.
                    queryStatement.Append(String.Format(" FROM {0} ", qs.Detail.ViewName))
                    Return queryStatement.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns a column name of this view as the text of the Fields enum member. With
            ''' includeViewName it is prefixed with ViewNameShared and a dot, so
            ''' Fn(Fields.Date_and_Time, True) yields the view name followed by .Date_and_Time.
            ''' Renaming an enum member therefore renames the column everywhere Fn is used.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return String.Format("{0}.{1}", ViewNameShared, whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the field collection through GetFields on first access and keeps it in
            ''' m_DbFields, so later reads return that same collection; it serves both the
            ''' data-definition and the database-view interface.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Makes sure ViewFields has filled m_DbFields, then finds the field by the enum
            ''' member's name, which must be one registered in GetFields.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Both interface members return ViewNameShared, the same name Fn uses as its prefix.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Lists new instances of the two views named in the FROM clauses of
            ''' CreateViewSelectQueryText, call detail first, then charge detail; the list is
            ''' rebuilt on every call.
            ''' </summary>
            Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim list As New List(Of IClsDatabaseView)
                list.Add(New PortalDynamicCallDetail)
                list.Add(New PortalDynamicChargeDetail)
                Return list
            End Function

            ''' <summary>
            ''' Each member's ToString text is itself a column name, used as a SELECT alias, a
            ''' metadata column and a field lookup key, so the spelling must match the SQL exactly.
            ''' </summary>
            Public Enum Fields
                BillingPeriodGUID
                VendorInvoiceGUID
                Item_Number_or_Name
                Date_and_Time
                Vendor_Miscellaneous_1
                Vendor_Miscellaneous_2
                Vendor_Miscellaneous_3
                Vendor_Miscellaneous_4
                Vendor_Miscellaneous_5
                Vendor_Miscellaneous_6
                Vendor_Miscellaneous_7
                Vendor_Miscellaneous_8
                Vendor_Miscellaneous_9
                Vendor_Miscellaneous_10
            End Enum
        End Class


    End Class

End Namespace
