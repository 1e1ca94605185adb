' Builds the SQL text and column definitions for views over imported vendor charge details. The
' combined class writes a billed select, then UNION ALL, then an unbilled select. The billed
' select reads billing-period charge rows joined to their run, import file and billing period. The
' unbilled select reads imported charges joined to file, invoice and vendor, with optional call
' type, service type, run and period lookups, and ends with an outer apply. The billed-only and
' unbilled-only classes each reuse one of those two shared select builders and borrow the combined
' view's field list and Fields enum. Each class caches its field collection on first read, and the
' summary class defines aggregated columns (maxima, sums and a count) over the same schema's
' tables.
Option Explicit On
Option Strict On

Imports System.Text
Imports Unique.CoreBase.Root.Definition
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema.View.VendorInvoiceImportedChargeDetailAll

Namespace Schema
	Partial Public Class View

        Partial Public Class VendorInvoiceImportedChargeDetailAll
            Implements Unique.Utilities.IClsDataDefinition

            'This table is a union of the non-template table Unbilled charges, and the template table Billed charges.

#Region "Schema"
            'A schema is built around the lowest level tables making up the view. The reason for this is because they are the only way to get a constant name referring to the table (the class name is a unique constant while the table
            'class has a name that can change in the user interface by the end user.
            ''' <summary>
            ''' This schema provides a centralized reference to the various table classes making up this view. <example>
            '''     Dim vSchema as New View.ViewName.ViewSchema
            '''     If you want a reference to a table class making up the view, and will be joining to a field named 'Subscriber' on table class 'VendorInvoiceImportedCharge', you could write code like this:
            '''     dao.AddLeftJoin (lstPhoneBooks, "PhoneBookGUID", vSchema.ChargeTable, Call.Fields.Subscriber.ToString)    'Note: other rules apply in regards to using table class schemas
            ''' </example>
            ''' </summary>
            ''' <remarks></remarks>
#Region "TableSchema"
            Partial Class ViewSchema

                'Billed Table Charges


            End Class
#End Region

#End Region


#Region "BilledFields"
            ''' <summary>
            ''' Maps each column of the billed source tables to the alias of a view field, so the
            ''' order of the Add calls is the column order of the billed select. The billed and
            ''' unbilled selects are joined with UNION ALL, so this list must keep the same count
            ''' and order of columns as the unbilled field list. Adding, removing or moving a line
            ''' here without the same change there breaks the combined view or shifts values into
            ''' the wrong columns.
            ''' </summary>
            Friend Shared Function GetFields_Billed(ByVal sch As ViewSchema) As Utilities.DBFieldCollection

                ' A new collection is built on every call. The caller passes in the schema so the
                ' select list and the FROM clause use the same table objects.
                Dim lObjFields As New Utilities.DBFieldCollection

                With sch
                    ' The billed row's own GUID becomes the view's GUID column, so billed and
                    ' unbilled rows share one key column in the union.
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.GUID), Fields.GUID.ToString)

                    ' The source column OriginalCallChargeGUID is exposed under the alias
                    ' CallChargeGUID. Code that reads the view must use the alias, not the source
                    ' name.
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.OriginalCallChargeGUID), Fields.CallChargeGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.VendorImportFileGUID), Fields.VendorImportFileGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Customer_Number), Fields.Customer_Number.ToString)

                    'Directory_Number
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
                    'Commercial Number
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Commercial_Number), Fields.Commercial_Number.ToString)

                    ' Call type and tariff are read straight from the billed row. The unbilled
                    ' half has a call-type lookup join; this half has none.
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Call_Type), Fields.Call_Type.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Tariff), Fields.Tariff.ToString)

                    'Event or Connect_Date Date and Time
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Charge_Date_and_Time), Fields.Charge_Date_and_Time.ToString)
                    'Total_Cost
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Cost), Fields.Cost.ToString)
                    'Foreign_Currency_Cost
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Foreign_Currency_Cost), Fields.Foreign_Currency_Cost.ToString)

                    ' The file name comes from the import file joined on VendorImportFileGUID.
                    ' That join is an inner join, so a billed charge whose file row is missing
                    ' drops out of this half entirely.
                    lObjFields.Add(.BPIImportFile.DBFieldItem(BillingPeriodInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString)

                    ' Run creation date and the period start and end dates rely on the run join
                    ' and the run-to-period join in CreateSelectFromBilled. Both are inner joins,
                    ' so these columns always come from rows that exist.
                    lObjFields.Add(.Run.DBFieldItem(BillingPeriodRun.Fields.Creation_Date), Fields.Billing_Run_Creation_Date.ToString)
                    lObjFields.Add(.BillPeriod.DBFieldItem(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
                    lObjFields.Add(.BillPeriod.DBFieldItem(BillingPeriod.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)


                    ' Site, account, organization, subscriber and funding columns are read from
                    ' the billed charge row itself. No join to their own tables is made here.
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Site), Fields.Site.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Account_Number), Fields.Account_Number.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Organization_Name), Fields.Organization_Name.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Organization_Path), Fields.Organization_Path.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Subscriber_Name), Fields.Subscriber_Name.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Customer_Code), Fields.Customer_Code.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Funded_Program), Fields.Funded_Program.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Is_Mission_Funded), Fields.Is_Mission_Funded.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Type_of_Service_ID), Fields.Type_of_Service_ID.ToString)

                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.ChargeType), Fields.ChargeType.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Equipment_Name), Fields.Equipment_Name.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Equipment_Name), Fields.Vendor_Equipment_Name.ToString)

                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Quantity), Fields.Quantity.ToString)

                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.BillingRunGUID), Fields.BillingRunGUID.ToString)
                    ' Foreign key GUIDs keep their source names as aliases, except
                    ' BillingFundedProgramGUID, which is exposed as FundedProgramGUID.
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.BillingFundedProgramGUID), Fields.FundedProgramGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.SiteGUID), Fields.SiteGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.TypeOfServiceGUID), Fields.TypeOfServiceGUID.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.VendorGUID), Fields.VendorGUID.ToString)

                    'Miscellaneous Fields:
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_1), Fields.Vendor_Charge_Miscellaneous_1.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_2), Fields.Vendor_Charge_Miscellaneous_2.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_3), Fields.Vendor_Charge_Miscellaneous_3.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_4), Fields.Vendor_Charge_Miscellaneous_4.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_5), Fields.Vendor_Charge_Miscellaneous_5.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_6), Fields.Vendor_Charge_Miscellaneous_6.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_7), Fields.Vendor_Charge_Miscellaneous_7.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_8), Fields.Vendor_Charge_Miscellaneous_8.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_9), Fields.Vendor_Charge_Miscellaneous_9.ToString)
                    lObjFields.Add(.BPICallNumberCharges.DBFieldItem(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_10), Fields.Vendor_Charge_Miscellaneous_10.ToString)

                End With
                ' The result is not cached here; the view classes cache their own collections
                ' through ViewFields.
                Return lObjFields

            End Function
#End Region

#Region "CreateViewSelectQueryText"
#Region "BilledSelect"
            ''' <summary>
            ''' Writes the billed half of the view into the caller's builder. It adds the select
            ''' list from GetFields_Billed, then a FROM clause that starts at the billing run and
            ''' inner joins the charge, import file and billing period tables. It only appends text;
            ''' the caller decides what comes before or after, such as UNION ALL.
            ''' </summary>
            Friend Shared Sub CreateSelectFromBilled(ByVal str As StringBuilder, ByVal databaseType As Utilities.DBField.enumDBType)
                ' One schema instance feeds both the select list and the join text, so the table
                ' names in both parts match.
                Dim vSchema As New ViewSchema


                ' The select list must come before the FROM text appended next, since the two are
                ' written to the builder in SQL order.
                str.Append(View.CreateSelectClause(GetFields_Billed(vSchema), databaseType))

                ' The join chain is Run.GUID = charge.BillingRunGUID, then
                ' charge.VendorImportFileGUID = file.GUID, then Run.BillingPeriodGUID =
                ' period.GUID. All three are inner joins, so a charge without a matching run, file
                ' or period is excluded. Placeholders 0 to 9 follow the argument order, so
                ' inserting a join means renumbering every later placeholder. The literal spans
                ' several lines, so its line breaks and indentation become part of the SQL, where
                ' they act as whitespace.
                str.Append(String.Format(" FROM {0} INNER JOIN
                         {1} ON {2} = {3} INNER JOIN
                         {4} ON {5} = {6} INNER JOIN
                         {7} ON {8} = {9}",
                                              vSchema.Run.TableName, vSchema.BPICallNumberCharges.TableName, vSchema.Run.Fn(BillingPeriodRun.Fields.GUID, True), vSchema.BPICallNumberCharges.Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID, True),
                                              vSchema.BPIImportFile.TableName, vSchema.BPICallNumberCharges.Fn(BillingPeriodImportedCharges.Fields.VendorImportFileGUID, True), vSchema.BPIImportFile.Fn(BillingPeriodInvoiceImportFile.Fields.GUID, True),
                                               vSchema.BillPeriod.TableName, vSchema.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID, True), vSchema.BillPeriod.Fn(BillingPeriod.Fields.GUID, True)))

            End Sub
#End Region
#Region "UnbilledSelect"
            ''' <summary>
            ''' Writes the unbilled half: the select list from GetFields_Unbilled, the FROM keyword,
            ''' the joins emitted through DAOSqlJoin, and finally an outer apply. Every step appends
            ''' to the same builder, so the order of the calls is the order of the resulting SQL
            ''' text.
            ''' </summary>
            Friend Shared Sub CreateSelectFromUnbilled(ByVal str As StringBuilder, ByVal databaseType As Utilities.DBField.enumDBType)
                Dim vSchema As New ViewSchema


                str.Append(View.CreateSelectClause(GetFields_Unbilled(vSchema), databaseType))

                ' FROM is written here. DAOSqlJoin is handed the same builder and appends the join
                ' clauses after it.
                str.Append(FROM)

                ' The join helper writes into the caller's builder rather than returning its own
                ' string.
                Dim db As New DAOSqlJoin(str)

                ' Charge to import file to invoice to vendor are inner joins. An unbilled charge
                ' appears only when its file, invoice and vendor rows all exist. Only this first
                ' join passes True as its final argument.
                db.AddInnerJoin(vSchema.Charge.TableName, vSchema.Charge.Fn(VendorInvoiceImportedCharge.Fields.VendorImportFileGUID), vSchema.File.TableName, vSchema.File.Fn(VendorInvoiceImportFile.Fields.GUID), True)

                db.AddInnerJoin(vSchema.File.TableName, vSchema.File.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), vSchema.Invoice.TableName, vSchema.Invoice.Fn(VendorInvoice.Fields.GUID))

                db.AddInnerJoin(vSchema.Invoice.TableName, vSchema.Invoice.Fn(VendorInvoice.Fields.VendorGUID), vSchema.Vendor.TableName, vSchema.Vendor.Fn(Vendor.Fields.GUID))


                ' A left outer join keeps a charge even when its Call_Type text matches no
                ' call-type row. The type-of-service join hangs off the call-type row, so its
                ' columns are null whenever the call-type lookup finds nothing.
                db.AddLeftOuterJoin(vSchema.Charge.TableName, vSchema.Charge.Fn(VendorInvoiceImportedCharge.Fields.Call_Type), vSchema.CallType.TableName, vSchema.CallType.Fn(UCE_CallTypes.Fields.Call_Type))
                db.AddLeftOuterJoin(vSchema.CallType.TableName, vSchema.CallType.Fn(UCE_CallTypes.Fields.TypeOfServiceGUID), vSchema.TypeOfService.TableName, vSchema.TypeOfService.Fn(TypeOfService.Fields.GUID))

                ' The billing run and billing period are also left outer joins. A charge with no
                ' BillingRunGUID, or one pointing to no run, still appears, with null run and
                ' period columns.
                db.AddLeftOuterJoin(vSchema.Charge.TableName, vSchema.Charge.Fn(VendorInvoiceImportedCharge.Fields.BillingRunGUID), vSchema.Run.TableName, vSchema.Run.Fn(BillingPeriodRun.Fields.GUID))
                db.AddLeftOuterJoin(vSchema.Run.TableName, vSchema.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), vSchema.BillPeriod.TableName, vSchema.BillPeriod.Fn(BillingPeriod.Fields.GUID))

                ' The outer apply receives the same schema and builder, so its text lands after
                ' every join above.
                Dim apply As New OuterApplySubQuery(True)
                apply.AddOuterApplyQuery(vSchema, str, databaseType)
            End Sub
#End Region
            ''' <summary>
            ''' Produces the full view text in one builder: the billed select, UNION ALL, then the
            ''' unbilled select. UNION ALL keeps every row from both halves without removing
            ''' duplicates. It requires both select lists to have the same number of columns, in the
            ''' same order and with compatible types.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.enumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' 1024 is only the starting capacity; the builder grows as text is appended.
                    Dim str As New StringBuilder(1024)

                    Dim vSchema As New ViewSchema

                    ' The billed half must come first because the separator and the unbilled half
                    ' are appended after it.
                    CreateSelectFromBilled(str, databaseType)

                    ' The separator goes between the halves because neither select builder writes
                    ' it itself.
                    str.Append(UNIONALL)

                    CreateSelectFromUnbilled(str, databaseType)


                    Return str.ToString
                End Get
            End Property
#End Region

#Region "Fn"
            ''' <summary>
            ''' Returns the view column name for an enum member, optionally prefixed by the view
            ''' name and a dot. For Fields.Cost it returns "Cost", or ViewNameShared followed by
            ''' ".Cost" when includeViewName is True. The member name is the column alias, so
            ''' renaming a member changes the name callers must use.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ViewNameShared & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

#End Region


            ''' <summary>
            ''' Builds the field collection on first read and keeps it in m_DbFields. Later reads
            ''' return that same collection object, so a change made through it is seen by every
            ''' later caller on this instance.
            ''' </summary>
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks up one field by the text of the enum member, filling the cache through
            ''' ViewFields first when it is empty. It finds a field only when the collection holds
            ''' it under exactly that name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Both interface names return the shared view name, the same value Fn uses as its
            ''' prefix.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        'Template structures:
        'for views that have a non-table template structure you will have a Schema:     this provides links to to the related tables
        'to get the fields collection for the view combine templates in the order they would appear in the select statement and then load the values for aliases of fields appearing in more than one table. Then return the result.          


        ''' <summary>
        ''' The following tables are shared by the template table Bill_Period_Imported_Charges:
        ''' 
        '''     BillingPeriodRun
        '''     BillingPeriod
        '''     BILLING INVOICE IMPORT FILE   (cBPIF_VendorInvoiceImportFile)
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class VendorInvoiceCallChargeDetailBilled
            Implements Utilities.IClsDataDefinition, IClsDatabaseView
#Region "Meta"
            ''' <summary>
            ''' Builds a new metadata object on each call and registers Vendor, VendorInvoice and
            ''' BillingAccount as action classes. The unbilled and summary classes register the same
            ''' three.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
                GetMetaProperties.ActionClass.Add("Vendor")
                GetMetaProperties.ActionClass.Add("VendorInvoice")
                GetMetaProperties.ActionClass.Add("BillingAccount")
            End Function
#End Region

#Region "Fields"

            ''' <summary>
            ''' The field definitions are the combined view's, while the SQL for this view comes
            ''' from CreateSelectFromBilled and its GetFields_Billed list. A column added to only
            ''' one of these leaves the field collection out of step with the select.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                'get the base template fields all others layer


                Return View.VendorInvoiceImportedChargeDetailAll.GetFields
            End Function
#End Region

#Region "CreateViewSelectQueryText"

            ''' <summary>
            ''' Emits only the billed half, the same text CreateSelectFromBilled contributes to the
            ''' combined view, with no UNION ALL and no unbilled part.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.enumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' This builder is owned by this property alone, so nothing else precedes the
                    ' billed select.
                    Dim str As New StringBuilder(1024)

                    CreateSelectFromBilled(str, databaseType)

                    Return str.ToString
                End Get
            End Property
#End Region
#Region "Fn"
            ''' <summary>
            ''' Uses the same naming rule as the combined view's Fn and takes that view's Fields
            ''' enum. The prefix is whatever ViewNameShared resolves to in this class.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.VendorInvoiceImportedChargeDetailAll.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ViewNameShared & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Fills m_DbFields from GetFields on first read and returns the cached collection
            ''' afterward.
            ''' </summary>
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Same lookup as the combined view: it fills the cache if it is empty, then indexes by
            ''' the enum member's text.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.VendorInvoiceImportedChargeDetailAll.Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
#End Region
        End Class


        ' keeps the charge detail from the selected file
        Partial Public Class VendorInvoiceCallChargeDetailUnbilled
            Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseView
#Region "Meta"
            ''' <summary>
            ''' Registers the same three action classes as the billed class, in a new metadata
            ''' object each call.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
                GetMetaProperties.ActionClass.Add("Vendor")
                GetMetaProperties.ActionClass.Add("VendorInvoice")
                GetMetaProperties.ActionClass.Add("BillingAccount")
            End Function
#End Region

#Region "Fields"

            ''' <summary>
            ''' The field definitions here also come from the combined view, while the SQL select
            ''' list comes from GetFields_Unbilled. The two must stay aligned column for column.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                'get the base template fields all others layer

                Return View.VendorInvoiceImportedChargeDetailAll.GetFields
            End Function
#End Region

#Region "CreateViewSelectQueryText"

            ''' <summary>
            ''' Emits only the unbilled half, including its lookup joins and the trailing outer
            ''' apply, with no billed part and no UNION ALL.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.enumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim str As New StringBuilder(1024)

                    CreateSelectFromUnbilled(str, databaseType)

                    Return str.ToString
                End Get
            End Property


#End Region

#Region "Fn"
            ''' <summary>
            ''' Same naming rule as the other views' Fn, using the combined view's Fields enum and
            ''' this class's ViewNameShared as prefix.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As View.VendorInvoiceImportedChargeDetailAll.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ViewNameShared & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Caches the combined view's field list on first read; later reads return the same
            ''' object.
            ''' </summary>
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Fills the cache through ViewFields if it is empty, then indexes by the enum member's
            ''' text.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As View.VendorInvoiceImportedChargeDetailAll.Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
#End Region
        End Class

#Region "InvoiceCallChargeSummary"

        Partial Public Class VendorInvoiceCallChargeSummaryAll
            Implements Unique.Utilities.IClsDataDefinition


#Region "Meta"
            ''' <summary>
            ''' Registers the same three action classes as the detail views.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
                GetMetaProperties.ActionClass.Add("Vendor")
                GetMetaProperties.ActionClass.Add("VendorInvoice")
                GetMetaProperties.ActionClass.Add("BillingAccount")
            End Function
#End Region

#Region "Fields"
            ''' <summary>
            ''' Defines the summary columns, each with an aggregate. Max picks one value for the
            ''' invoice, vendor, number and outer-apply columns. Sum totals the costs, and Count
            ''' tallies charge GUIDs. For example, three charge rows in one group costing 1.50, 2.00
            ''' and 0.50 give Total_Cost 4.00 and Total_Records 3. Invoice_Number is the largest of
            ''' the three rows' values, which is that number when all three rows share it.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                'get the base template fields all others layer
                Dim Sch As New VendorInvoiceImportedChargeDetailAll.ViewSchema
                ' The outer apply supplies Site, BillingAccountGUID and SiteGUID, named through
                ' the combined view's OuterApplySubQuery field enum.
                Dim OuterApply As New OuterApplySubQuery(True)
                Dim lobjFields As New Utilities.DBFieldCollection
                With Sch
                    lobjFields.Add(.Invoice(VendorInvoice.Fields.GUID), Fields.GUID.ToString, Utilities.DBField.SqlAggregateType.Max)
                    lobjFields.Add(.Invoice(VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString, Utilities.DBField.SqlAggregateType.Max)
                    lobjFields.Add(.Invoice(VendorInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString, Utilities.DBField.SqlAggregateType.Max)

                    lobjFields.Add(.Vendor(Vendor.Fields.Vendor_Name), Fields.Vendor_Name.ToString, Utilities.DBField.SqlAggregateType.Max)

                    ' Item_Number_or_Name is exposed here under the alias Directory_Number, while
                    ' the detail field list keeps the source name.
                    lobjFields.Add(.Charge(VendorInvoiceImportedCharge.Fields.Item_Number_or_Name), Fields.Directory_Number.ToString, Utilities.DBField.SqlAggregateType.Max)
                    lobjFields.Add(.Charge(VendorInvoiceImportedCharge.Fields.Commercial_Number), Fields.Commercial_Number.ToString, Utilities.DBField.SqlAggregateType.Max)
                    ' Cost and foreign-currency cost are summed into totals, while every other
                    ' non-count column takes a maximum.
                    lobjFields.Add(.Charge(VendorInvoiceImportedCharge.Fields.Cost), Fields.Total_Cost.ToString, Utilities.DBField.SqlAggregateType.Sum)
                    lobjFields.Add(.Charge(VendorInvoiceImportedCharge.Fields.Foreign_Currency_Cost), Fields.Foreign_Currency_Total_Cost.ToString, Utilities.DBField.SqlAggregateType.Sum)

                    ' Counting charge GUIDs gives Total_Records, typed as Integer through the
                    ' fifth argument. The fourth argument is left empty so it keeps its default.
                    lobjFields.Add(.Charge(VendorInvoiceImportedCharge.Fields.GUID), Fields.Total_Records.ToString, Utilities.DBField.SqlAggregateType.Count, , GetType(Integer))

                    ' Site, like the two GUIDs below, takes the maximum of the outer apply's
                    ' values within each group.
                    lobjFields.Add(OuterApply(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.Site), Fields.Site.ToString, Utilities.DBField.SqlAggregateType.Max)

                    lobjFields.Add(OuterApply(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, Utilities.DBField.SqlAggregateType.Max)
                    lobjFields.Add(OuterApply(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.SiteGUID), Fields.SiteGUID.ToString, Utilities.DBField.SqlAggregateType.Max)

                End With
                ' A new collection is returned on every call; nothing here caches it.
                Return lobjFields
            End Function
#End Region
            ''' <summary>
            ''' Member names are the aliases passed to Add in GetFields, so renaming one changes the
            ''' summary view's column name. The members follow the same order as those Add calls.
            ''' </summary>
            Public Enum Fields
                GUID
                Invoice_Number
                Invoice_Date
                Vendor_Name
                Directory_Number
                Commercial_Number
                Total_Cost
                Foreign_Currency_Total_Cost
                Total_Records
                Site
                BillingAccountGUID
                SiteGUID
            End Enum
        End Class
#End Region


    End Class
End Namespace
