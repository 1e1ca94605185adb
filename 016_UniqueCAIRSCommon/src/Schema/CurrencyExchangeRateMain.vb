' Defines the currency table that exchange-rate detail rows reference. It has a GUID key, a
' currency name that must be unique, culture and symbol text, a default conversion direction, and
' five optional free-text columns. Fields are built on first access to DBFields and cached in
' m_DbFields, and Fn reads the enum text without touching that cache. The table has no outgoing
' foreign keys or extra indexes. Other schema classes, CurrencyExchangeRateDetail among them,
' attach to it through RelateToGUID and GUIDRelationship.
Option Explicit On
Option Strict On

Imports System.Data
Imports Unique.Utilities
Imports Unique.DTO.Table.CurrencyExchangeRateMain
Imports Unique.Utilities.ADOMod


Namespace Schema

    Partial Public Class CurrencyExchangeRateMain
        Implements IClsDataDefinition
        Implements IClsDatabaseSchema

        ''' <summary>
        ''' Returns a new properties object each call, listing the same two action class names as
        ''' the detail table.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim prop As New Unique.Meta.DBSchema.MetaSchemaProperties()
            prop.ActionClass.Add("BillingAccount")
            prop.ActionClass.Add("BillingReportConfiguration")
            Return prop
        End Function
        ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Rebuilds and reassigns m_DbFields each time it runs. DBFields calls it only when the
        ''' cache is empty.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Billing_Currency is created with length 50 and, through CreateTableConstraints, must
            ' also be unique across rows.
            m_DbFields.Add(New DBField(TableName, Fields.Billing_Currency.ToString, True, GetType(String), 50, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "The name that identifies the currency"))
            m_DbFields.Add(New DBField(TableName, Fields.Currency_Culture.ToString, True, GetType(String), 0, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "The culture related to this currency.  The operating symbol determines how currency will be formatted based on the culture information provided."))
            m_DbFields.Add(New DBField(TableName, Fields.Currency_Symbol.ToString, True, GetType(String), 20, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "The symbol for this currency."))
            ' This column is the only one here with the Custom default, and its dropdown is built
            ' from the ConversionDirection enum. The detail table's Conversion_Direction uses the
            ' same enum.
            m_DbFields.Add(New DBField(TableName, Fields.Default_Conversion_Direction.ToString, True, GetType(Byte), 0, DbFieldDefault.Custom, Nothing, Nothing, Nothing, "Determines the default direction of the conversion.  Either System to Foreign or Foreign to System.", False, New DBField.EnumDropdownManagerClass(Of ConversionDirection)))
            ' The five miscellaneous columns are the only ones created with False in the third
            ' argument. Each has length 255 and shares one description.
            m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate_Miscellaneous_1.ToString, False, GetType(String), 255, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "Extra information about the currency exchange rate."))
            m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate_Miscellaneous_2.ToString, False, GetType(String), 255, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "Extra information about the currency exchange rate."))
            m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate_Miscellaneous_3.ToString, False, GetType(String), 255, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "Extra information about the currency exchange rate."))
            m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate_Miscellaneous_4.ToString, False, GetType(String), 255, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "Extra information about the currency exchange rate."))
            m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate_Miscellaneous_5.ToString, False, GetType(String), 255, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "Extra information about the currency exchange rate."))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' First access builds the list through GetFields, and later accesses return the cached
        ''' instance.
        ''' </summary>
        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' A second currency with an existing Billing_Currency value breaks this constraint,
            ' even though its GUID differs.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Billing_Currency))
        End Sub
        ''' <summary>
        ''' Left empty: this table is the parent side. Detail rows point here through RelateToGUID,
        ''' called from CurrencyExchangeRateDetail.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Built from the enum text, so it never forces the field list to build. For example,
        ''' Fn(Fields.Currency_Symbol, True) gives TableName &amp; ".Currency_Symbol".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ReadOnly Property Description As String
            Get
                Return "Identifies a foreign currency used in vendor imports."
            End Get
        End Property
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Unlike the detail table's version, both rules are required here. The detail table passes
        ''' Rule.None for each.
        ''' </summary>
        Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As System.Data.Rule, UpdateRule As System.Data.Rule)
            Dim tbl As New CurrencyExchangeRateMain
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_GUIDFieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim tbl As New CurrencyExchangeRateMain
            ' Builds a relationship keyed on GUID and paired with Billing_Currency, the column
            ' that CreateTableConstraints keeps unique.
            Return New DBField.SchemaRelationship(tbl, Fields.GUID.ToString(), Fields.Billing_Currency.ToString)
        End Function
        ''' <summary>
        ''' Member names become the column names through ToString, so renaming one changes the
        ''' column name and every Fn result for it.
        ''' </summary>
        Public Enum Fields
            GUID
            Billing_Currency
            Currency_Culture
            Currency_Symbol
            Default_Conversion_Direction
            Exchange_Rate_Miscellaneous_1
            Exchange_Rate_Miscellaneous_2
            Exchange_Rate_Miscellaneous_3
            Exchange_Rate_Miscellaneous_4
            Exchange_Rate_Miscellaneous_5
        End Enum
    End Class


End Namespace
