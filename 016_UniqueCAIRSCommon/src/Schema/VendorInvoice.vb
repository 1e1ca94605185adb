' Describes the VendorInvoice table to the schema framework: its columns, unique and foreign-key
' constraints, indexes, and the relationship other tables use to point at it. Every column name
' comes from the Fields enum through ToString, so GetFields, Fn and the default indexer all
' produce and look up the same strings. DBFields builds the field collection lazily on its first
' read and then keeps it for that instance. The constraint, key and index methods work on a
' DataSet the caller supplies and find this table in it by TblName, so the table must already be
' in that set. The shared helpers create a short-lived instance to reach the instance-level name
' members.
Option Explicit On
Option Strict On

Imports Unique.CUtil.CBaseStd
Imports Unique.Utilities
Imports System.Collections.Generic
Imports Unique.Meta.DBSchema

Namespace Schema
    Public Class VendorInvoice
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition


        ''' <summary>
        ''' Builds a new MetaSchemaProperties object on every call and lists two action classes:
        ''' "BillingAccount" and this table's own name.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim _results As New Unique.Meta.DBSchema.MetaSchemaProperties
            With _results
                .ActionClass.Add("BillingAccount")
                .ActionClass.Add(TblName)
            End With
            Return _results
        End Function


#Region "Shared Variables"

        ''' <summary>
        ''' Single source for the table name: TableName, Fn with IncludeTableInName, the DataSet
        ''' lookups and the shared relationship helpers all read this constant.
        ''' </summary>
        Public Const TblName As String = "VendorInvoice"

        ''' <summary>
        ''' Each instance builds its own field list: views rename the fields they take from it
        ''' (DBFieldCollection.Add sets NameInView), which must not reach other instances.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Each member's ToString text is the column name, so renaming a member renames the column
        ''' everywhere it is built or looked up. Members are matched by name, not by position, so
        ''' the enum order need not follow the order GetFields adds columns; Payment_Terms sits late
        ''' here but is added fourth.
        ''' </summary>
        Public Enum Fields
            GUID
            VendorGUID
            Invoice_Number
            VendorInvoiceStatusGUID
            Invoice_Date
            Payment_Due_Date
            Customer_Number
            CurrencyExchangeRateMainGUID
            Total_Invoice_Amount
            Foreign_Currency_Total_Invoice_Amount
            Miscellaneous_Invoice_Information_1
            Miscellaneous_Invoice_Information_2
            Miscellaneous_Invoice_Information_3
            Miscellaneous_Invoice_Information_4
            Miscellaneous_Invoice_Information_5
            Miscellaneous_Invoice_Information_6
            Miscellaneous_Invoice_Information_7
            Miscellaneous_Invoice_Information_8
            Miscellaneous_Invoice_Information_9
            Miscellaneous_Invoice_Information_10
            Miscellaneous_Invoice_Information_11
            Miscellaneous_Invoice_Information_12
            Miscellaneous_Invoice_Information_13
            Miscellaneous_Invoice_Information_14
            Miscellaneous_Invoice_Information_15
            ' The payment terms of the invoice, which 018 BillingRun lists with the runs that block a bill.
            Payment_Terms
            Miscellaneous_Invoice_State_1
            Miscellaneous_Invoice_State_2
            Miscellaneous_Invoice_State_3
            Miscellaneous_Invoice_State_4
            Miscellaneous_Invoice_State_5
            Miscellaneous_Invoice_State_6
            Miscellaneous_Invoice_State_7
            Miscellaneous_Invoice_State_8
            Miscellaneous_Invoice_State_9
            Miscellaneous_Invoice_State_10
            Invoice_Notes
            Miscellaneous_Invoice_Date_1
            Miscellaneous_Invoice_Date_2
            Miscellaneous_Invoice_Date_3
            Miscellaneous_Invoice_Date_4
            Miscellaneous_Invoice_Date_5
        End Enum


#End Region

#Region "Database Schema Definition"
        ''' <summary>
        ''' Returns the constant so that interface consumers and the code in this class see the same
        ''' name; it never varies per instance.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Only DBFields calls this, and only when m_DbFields is Nothing. It assigns the field
        ''' itself as well as returning it, so a call always replaces any list built earlier.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            With m_DbFields

                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
                .Add(New DBField(TableName, Fields.VendorGUID.ToString, True, GetType(Guid), , DbFieldDefault.DBNull, Vendor.GUIDRelationship, , , "The vendor that the invoice is from."))

                ' Invoice_Number and VendorGUID together form the composite unique constraint in
                ' CreateTableConstraints, and Invoice_Number is also the second key of the sorted
                ' index.
                .Add(New DBField(TableName, Fields.Invoice_Number.ToString, True, GetType(String), 250, DbFieldDefault.DBNull, , , , "The invoice number."))
                .Add(New DBField(TableName, Fields.Payment_Terms.ToString, False, GetType(String), 250, DbFieldDefault.DBNull, , , , "The payment terms of the invoice."))
                .Add(New DBField(TableName, Fields.VendorInvoiceStatusGUID.ToString, Nothing, GetType(Guid), , DbFieldDefault.DBNull, , , , "Relates to the status of the invoice."))
                .Add(New DBField(TableName, Fields.Invoice_Date.ToString, True, GetType(DateTime), , DbFieldDefault.DBNull, , , , "The invoice date."))
                .Add(New DBField(TableName, Fields.Payment_Due_Date.ToString, True, GetType(DateTime), , DbFieldDefault.DBNull, , , , "The date the the invoice is due."))
                .Add(New DBField(TableName, Fields.Customer_Number.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "The customer number on the invoice, if any."))

                ' The foreign-currency amount below relies on this reference. Total_Invoice_Amount
                ' holds the converted figure in system currency.
                .Add(New DBField(TableName, Fields.CurrencyExchangeRateMainGUID.ToString, Nothing, GetType(Guid), , DbFieldDefault.DBNull, CurrencyExchangeRateMain.GUIDRelationship, , , "Relates to the billing currency used when converting foreign currency to current system currency."))
                .Add(New DBField(TableName, Fields.Total_Invoice_Amount.ToString, True, GetType(Decimal), , DbFieldDefault.DBNull, , , , "The amount owed on the invoice, in the current cairs.net system currency."))
                .Add(New DBField(TableName, Fields.Foreign_Currency_Total_Invoice_Amount.ToString, Nothing, GetType(Decimal), , DbFieldDefault.DBNull, , , , "The amount owed on the invoice, in the foreign currency selected in the CurrencyExchangeRateMainGUID field."))

                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_1.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_2.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_3.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_4.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_5.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_6.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_7.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_8.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_9.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_10.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_11.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_12.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_13.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_14.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Information_15.ToString, Nothing, GetType(String), 250, DbFieldDefault.DBNull, , , , "Field to track any extra information from the invoice."))
                ' The ten state flags default to FalseValue, where the other optional columns here
                ' default to DBNull.
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_1.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_2.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_3.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_4.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_5.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_6.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_7.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_8.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_9.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_State_10.ToString, True, GetType(Boolean), , DbFieldDefault.FalseValue, , , , "Field to track any On/Off information from the invoice."))

                .Add(New DBField(TableName, Fields.Invoice_Notes.ToString, Nothing, GetType(String), 0, DbFieldDefault.DBNull, , , , "Extra notes related to the invoice."))

                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_1.ToString, Nothing, GetType(DateTime), , DbFieldDefault.DBNull, , , , "Field to track any extra date from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_2.ToString, Nothing, GetType(DateTime), , DbFieldDefault.DBNull, , , , "Field to track any extra date from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_3.ToString, Nothing, GetType(DateTime), , DbFieldDefault.DBNull, , , , "Field to track any extra date from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_4.ToString, Nothing, GetType(DateTime), , DbFieldDefault.DBNull, , , , "Field to track any extra date from the invoice."))
                .Add(New DBField(TableName, Fields.Miscellaneous_Invoice_Date_5.ToString, Nothing, GetType(DateTime), , DbFieldDefault.DBNull, , , , "Field to track any extra date from the invoice."))

            End With

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Lazy build: the first read of DBFields (or of the default indexer, which goes
                ' through it) creates the collection, and later reads return that same instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Takes the table from dsNew.Tables by name, so the DataSet must already hold it. The
        ''' second call covers the pair of columns. For example, invoice "1001" may appear once for
        ''' vendor A and once for vendor B, but not twice for vendor A.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Invoice_Number), Fn(Fields.VendorGUID)})
        End Sub
        ''' <summary>
        ''' Each call links one GUID column here to the GUID column of the named table, so those
        ''' tables must already be in dsNew. Rule.None for delete and update means deleting or
        ''' changing a parent row does nothing to the invoice rows that point at it.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Vendor.RelateToVendorGUID(dsNew, TableName, Me.Fn(Fields.VendorGUID), Rule.None, Rule.None)
            CurrencyExchangeRateMain.RelateToGUID(dsNew, TableName, Fn(Fields.CurrencyExchangeRateMainGUID), Rule.None, Rule.None)
            VendorInvoiceStatus.RelateToGUID(dsNew, TableName, Fn(Fields.VendorInvoiceStatusGUID), Rule.None, Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ' The args object lets the sorted index give each column its own direction, which the
            ' plain string-array overload used below does not express.
            Dim args As New Unique.Utilities.ADOMod.BuildIndexArgs

            With args
                .Table = dsNew.Tables(TableName)
                .LstSortedIndex = New List(Of Utilities.ADOMod.SortedIndexItem)
                ' Order sets precedence: rows sort newest Invoice_Date first, and within one date
                ' by Invoice_Number ascending. For example, 2 March/"A7" comes before 1
                ' March/"A1", and 2 March/"A2" comes before 2 March/"A7".
                .LstSortedIndex.Add(ADOMod.SortedIndexItem.NewDescending(Fn(Fields.Invoice_Date)))
                .LstSortedIndex.Add(ADOMod.SortedIndexItem.NewAscending(Fn(Fields.Invoice_Number)))
            End With

            Unique.Utilities.ADOMod.CreateIndexNonUnique(args)

            ' Single-column non-unique indexes on the two columns used for foreign keys to the
            ' currency and vendor tables.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CurrencyExchangeRateMainGUID)})

            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.VendorGUID)})

        End Sub
        ''' <summary>
        ''' Default property, so code can write instance(Fields.Invoice_Date) to get the DBField. It
        ''' finds the field by the member's name in DBFields, which builds the list on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Gives the bare column name unless IncludeTableInName is True. For example,
        ''' Fn(Fields.Invoice_Date) gives "Invoice_Date", and Fn(Fields.Invoice_Date, True) gives
        ''' "VendorInvoice.Invoice_Date".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim _results As String = WhichField.ToString

                If IncludeTableInName = True Then _results = String.Concat(TableName, ".", _results)

                Return _results
            End Get
        End Property

        ''' <summary>
        ''' Fixed text describing the table's purpose; the same string comes back on every call.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Tracks invoices from vendors.  Provides a way to relate invoices with vendor media import details."
            End Get
        End Property

        ''' <summary>
        ''' Always True: nothing in this class hides the table.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

#Region "Utility Methods"

        ''' <summary>
        ''' Lets another table's schema point one of its GUID columns at VendorInvoice.GUID. It has
        ''' to create an instance because TableName and Fn are instance members. The caller picks
        ''' the delete and update rules, and both tables must already be in p_dsNew.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim ExtTbl As New VendorInvoice
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ExtTbl.TableName, p_GUIDFieldToRelate, ExtTbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Used by other tables' DBField definitions, in the same way as Vendor.GUIDRelationship in
        ''' GetFields. It names GUID as the key column and passes Invoice_Number and Invoice_Date as
        ''' the two extra columns of the relationship.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim ExtTbl As New VendorInvoice
            Return New Utilities.DBField.SchemaRelationship(ExtTbl, Fields.GUID.ToString, New String() {Fields.Invoice_Number.ToString, Fields.Invoice_Date.ToString})
        End Function


#End Region

    End Class

End Namespace
