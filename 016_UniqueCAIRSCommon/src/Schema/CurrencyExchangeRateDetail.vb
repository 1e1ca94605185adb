' Describes the table of dated exchange rates for a currency defined in CurrencyExchangeRateMain:
' each row holds a rate, the date it takes effect, and a conversion direction. Fields are built on
' first access and cached in m_DbFields. The constraints make GUID unique and make each start date
' unique within one parent currency. A foreign key ties rows to the main table, and a non-unique
' index on the parent GUID covers its many rows. Shared helpers let other schema classes point a
' foreign key or relationship at this table's GUID.
Option Explicit On
Option Strict On

Imports System.Data
Imports Unique.Utilities
Imports Unique.DTO.Table.CurrencyExchangeRateDetail
Imports Unique.Utilities.ADOMod


Namespace Schema

    Partial Public Class CurrencyExchangeRateDetail
        Implements IClsDataDefinition
        Implements IClsDatabaseSchema

        ''' <summary>
        ''' Lists two action class names on a new properties object for each call.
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
        ''' Replaces m_DbFields on every call. DBFields calls it only while the cache is empty.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Holds the GUID of the parent row in CurrencyExchangeRateMain.
            ' CreateForeignKeyConstraints and CreateIndexes both work on this column.
            m_DbFields.Add(New DBField(TableName, Fields.CurrencyExchangeRateMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "The currency exchange rate that this specific rate relates to."))
            m_DbFields.Add(New DBField(TableName, Fields.Exchange_Rate.ToString, True, GetType(Decimal), 0, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "The currency exchange rate."))
            m_DbFields.Add(New DBField(TableName, Fields.Starting_Date.ToString, True, GetType(Date), 0, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "The date at which the new currency exchange rate becomes effective."))
            ' Conversion_Direction is the only column here with the Custom default. Its dropdown
            ' is built from the ConversionDirection enum in the main table's DTO.
            m_DbFields.Add(New DBField(TableName, Fields.Conversion_Direction.ToString, True, GetType(Byte), 0, DbFieldDefault.Custom, Nothing, Nothing, Nothing, "Determines the direction of the conversion.  Either System to Foreign or Foreign to System.", False, New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CurrencyExchangeRateMain.ConversionDirection)))
            Return m_DbFields
        End Function
        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' One rate per currency per start date. Two rows for the same parent GUID both
            ' starting on the same day break the constraint, while the same day under two
            ' different parents is allowed.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Starting_Date), Fn(Fields.CurrencyExchangeRateMainGUID))
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Passes Rule.None for both delete and update, so changes to a main row are not
            ' cascaded to its detail rows.
            CurrencyExchangeRateMain.RelateToGUID(dsNew, TableName, Fn(Fields.CurrencyExchangeRateMainGUID), Rule.None, Rule.None)
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'we fully expect to have multiple exchange rate lines for a given currency type
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CurrencyExchangeRateMainGUID))
        End Sub
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the enum text directly, without building the field list. For example,
        ''' Fn(Fields.Exchange_Rate, True) gives TableName &amp; ".Exchange_Rate".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ReadOnly Property Description As String
            Get
                Return "Provides the currency exchange rate used in some billing reports and in dynamic billing."
            End Get
        End Property
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Creates a temporary instance only to read this table's name and GUID column name. Both
        ''' rules default to None when the caller omits them.
        ''' </summary>
        Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, Optional DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional UpdateRule As System.Data.Rule = System.Data.Rule.None)
            Dim tbl As New CurrencyExchangeRateDetail
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_GUIDFieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Builds a relationship keyed on GUID and paired with the Exchange_Rate column.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim tbl As New CurrencyExchangeRateDetail
            Return New DBField.SchemaRelationship(tbl, Fields.GUID.ToString(), Fields.Exchange_Rate.ToString)
        End Function
        Public Enum Fields
            GUID
            CurrencyExchangeRateMainGUID
            Exchange_Rate
            Starting_Date
            Conversion_Direction
            Currency_Exchange_Rate_GUID
            Currency_Exchange_Rate_Main_GUID
        End Enum
    End Class


End Namespace
