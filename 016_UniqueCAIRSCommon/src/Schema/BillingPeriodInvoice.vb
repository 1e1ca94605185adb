' Describes the columns, constraints, index and relationships of the billing period invoice table
' for the shared schema system. DBFields builds the field collection through GetFields on first
' use and keeps it in m_DbFields. DBFieldItem, Fn and the constraint and index methods all look
' columns up by the text of a Fields enum member, so column names and enum names must match
' exactly. The constraint, foreign key and index methods expect the passed DataSet to already hold
' a table named TableName. The shared RelateToGUID and GUIDRelationship let other tables reference
' this table's GUID column without holding an instance.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class BillingPeriodInvoice
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Table Schema Definition"

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and puts the table names of
        ''' BillingAccount and VendorInvoice in its ActionClass list. Nothing is cached, so changes
        ''' a caller makes to the returned object do not carry over to the next call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Schema = New Meta.DBSchema.MetaSchemaProperties
            Schema.ActionClass.Add(BillingAccount.TblName)
            Schema.ActionClass.Add(VendorInvoice.TblName)
            Return Schema
        End Function

        ''' <summary>
        ''' Implements the interface member TableOrViewName under a different name. It returns
        ''' TblName unchanged, so every qualified name and DataSet lookup in this class depends on
        ''' that one value.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Replaces m_DbFields with a new collection each time it runs, so a direct call throws
        ''' away any collection built earlier. DBFields calls it only while m_DbFields is Nothing.
        ''' Each column name is the ToString of a Fields member, so renaming an enum member renames
        ''' the column.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            '...Each field is defined here as the name of the field and it's data type
            '...Additional meta data is assigned including the SchemaRelationship (used to relate one table to another) and
            '...names of fields used to uniquely identify each record (used for logging actions on this table to an audit log)

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.GuidDefault))
            ' Only BillingRunGUID gets a foreign key and an index in the constraint methods below.
            ' VendorGUID and CurrencyExchangeRateMainGUID are plain GUID columns with no relation
            ' created here.
            m_DbFields.Add(New DBField(TableName, Fields.BillingRunGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.GuidDefault, , , , "Relates to the billing period that this invoice is transferred to when using the Dynamic Billing system."))
            m_DbFields.Add(New DBField(TableName, Fields.VendorGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.GuidDefault, , , , "Historical reference to the vendor that the invoice is from."))
            ' String columns pass 250 as the fifth argument. Invoice_Notes is the one string
            ' column that leaves that argument out.
            m_DbFields.Add(New DBField(TableName, Fields.Vendor_Name.ToString, True, GetType(System.String), 250, DbFieldDefault.StringDefault, , , , "Name of the vendor.  This is saved for historical purposes."))
            m_DbFields.Add(New DBField(TableName, Fields.Invoice_Number.ToString, True, GetType(String), 250, DbFieldDefault.StringDefault, , , , "The invoice number."))
            m_DbFields.Add(New DBField(TableName, Fields.Invoice_Date.ToString, True, GetType(Date), , DbFieldDefault.DateDefault, , , , "The invoice date."))
            m_DbFields.Add(New DBField(TableName, Fields.Discrepancy_Transfer_Amount.ToString, True, GetType(Decimal), , DbFieldDefault.DecimalDefault, , , , "The total discrepancy amount transferred to the default account."))
            ' Each Foreign_Currency amount pairs with a base-currency amount. The base amounts
            ' pass True as the third argument and the foreign ones pass False.
            m_DbFields.Add(New DBField(TableName, Fields.Foreign_Currency_Discrepancy_Transfer_Amount.ToString, False, GetType(Decimal), , DbFieldDefault.DecimalDefault, , , , "The total discrepancy amount transferred to the default account, in foreign currency."))
            m_DbFields.Add(New DBField(TableName, Fields.Payment_Due_Date.ToString, True, GetType(Date), , DbFieldDefault.DateDefault, , , , "The date the the invoice is due."))
            m_DbFields.Add(New DBField(TableName, Fields.Customer_Number.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "The customer number on the invoice, if any."))
            ' Together with Billing_Currency, this column records which rate produced the
            ' foreign-currency figures on this row.
            m_DbFields.Add(New DBField(TableName, Fields.CurrencyExchangeRateMainGUID.ToString, False, GetType(Guid), , DbFieldDefault.GuidDefault, , , , "Relates to the billing currency that was used when converting foreign currency to current system currency."))
            m_DbFields.Add(New DBField(TableName, Fields.Billing_Currency.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Historical name of the default foreign billing currency used for this invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Total_Invoice_Amount.ToString, True, GetType(Decimal), , DbFieldDefault.DecimalDefault, , , , "The amount owed on the invoice, in the current cairs.net system currency."))
            m_DbFields.Add(New DBField(TableName, Fields.Foreign_Currency_Total_Invoice_Amount.ToString, False, GetType(Decimal), , DbFieldDefault.DecimalDefault, , , , "The amount owed on the invoice, in the foreign currency selected in the CurrencyExchangeRateMainGUID field."))

            ' Fifteen numbered free-text slots follow, each added with the same arguments. The
            ' numbering must match the Fields enum members, because each name comes from that
            ' enum.
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_1.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_2.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_3.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_4.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_5.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_6.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_7.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_8.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_9.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_10.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_11.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_12.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_13.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_14.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_15.ToString, False, GetType(String), 250, DbFieldDefault.StringDefault, , , , "Field to track any extra information from the invoice."))

            ' Ten numbered Boolean slots follow, all defaulting to BooleanFalse and all passing
            ' True as the third argument, unlike the string and date slots.
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_1.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_2.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_3.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_4.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_5.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_6.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_7.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_8.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_9.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_10.ToString, True, GetType(Boolean), , DbFieldDefault.BooleanFalse, , , , "Field to track any On/Off information from the invoice."))

            ' Five numbered date slots follow, using DateDefault and False as the third argument,
            ' the same as the optional string columns.
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_1.ToString, False, GetType(Date), , DbFieldDefault.DateDefault, , , , "Field to track any extra date from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_2.ToString, False, GetType(Date), , DbFieldDefault.DateDefault, , , , "Field to track any extra date from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_3.ToString, False, GetType(Date), , DbFieldDefault.DateDefault, , , , "Field to track any extra date from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_4.ToString, False, GetType(Date), , DbFieldDefault.DateDefault, , , , "Field to track any extra date from the invoice."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_5.ToString, False, GetType(Date), , DbFieldDefault.DateDefault, , , , "Field to track any extra date from the invoice."))

            ' Being added last, this is the final entry in the collection that GetFields returns.
            m_DbFields.Add(New DBField(TableName, Fields.Invoice_Notes.ToString, False, GetType(String), , DbFieldDefault.StringDefault, , , , "Extra notes related to the invoice."))

            Return m_DbFields

        End Function

        ''' <summary>
        ''' Returns a fields object that can be used to enumerate the fields within the BillingPeriodInvoice Table
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy build: the first read fills m_DbFields and later reads return the same
                ' collection. Any field lookup, including DBFieldItem, goes through this property
                ' and can trigger the build.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        '''<exclude />
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            '...Create the unique constraints on the table
            Dim s As New List(Of String)
            ' Fn is called without the table prefix because the DataTable's column is named just
            ' "GUID", not TableName & ".GUID". The list holds only the GUID column, so the unique
            ' constraint covers that single column.
            s.Add(Me.Fn(Fields.GUID))
            ' Indexing dsNew.Tables by TableName expects that table to already exist in the
            ' DataSet. The string list is turned into an array because CreateUNIQUEConstraint is
            ' given a String array.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), s.ToArray)

        End Sub
        '''<exclude />
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            '...Relate this table to the cairs tables
            BillingPeriodRun.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.BillingRunGUID), Rule.Cascade, Rule.Cascade)

        End Sub
        '''<exclude />
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            '...Create indexes on the table, if any.
            CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(BillingPeriodInvoice.Fields.BillingRunGUID)})

        End Sub

#End Region

        ''' <summary>
        ''' Returns the field definition of the given field of this table.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BillingPeriodInvoice.Fields) As DBField
            Get
                ' Looks the field up by the enum member's text, so WhichField =
                ' Fields.Invoice_Number finds the DBField named "Invoice_Number". It relies on
                ' DBFields, so the first use builds the collection.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Gives the column name for an enum member, optionally prefixed with the table name. For
        ''' example, Fn(Fields.Invoice_Number) returns "Invoice_Number", and
        ''' Fn(Fields.Invoice_Number, True) returns TableName &amp; ".Invoice_Number". The
        ''' unprefixed form is the one passed to the DataSet constraint and index helpers in this
        ''' class.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As BillingPeriodInvoice.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String = WhichField.ToString
                If IncludeTableInName = True Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property

        ''' <summary>
        ''' Fixed text that is the same for every instance.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "A vendor invoice, with discrepancies, that is transferred to the billing run."
            End Get
        End Property

        ''' <summary>
        ''' Always True for this table; nothing in this class changes it.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#Region " Relationships "

        '''<exclude />
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
                                       ByVal p_TableToRelate As String, _
                                       ByVal p_GUIDFieldToRelate As String, _
                                       ByVal DeleteRule As Rule, _
                                             ByVal UpdateRule As Rule)

            ' A temporary instance is made only because TableName and Fn are instance members,
            ' while this method is Shared. The foreign key runs from the caller's
            ' p_GUIDFieldToRelate column in p_TableToRelate to this table's GUID column, passing
            ' the delete and update rules through unchanged.
            Dim o As New BillingPeriodInvoice
            CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_GUIDFieldToRelate, o.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub
        '''<exclude />
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

            Dim o As New BillingPeriodInvoice
            ' Builds a relationship to this table's GUID column. Invoice_Number is the single
            ' field listed to identify a record, so audit entries for a referenced invoice will
            ' show its invoice number. A temporary instance is created for the same reason as in
            ' RelateToGUID.
            Dim d As New DBField.SchemaRelationship(o, Fields.GUID.ToString, New String() {Fields.Invoice_Number.ToString})
            Return d

        End Function

#End Region

    End Class
End Namespace
