' Describes one table of QTEL 5000 import rows: a row key, a reference to a parent main record,
' identifying codes, 36 three-character table entries and an effective date. The Fields enum
' supplies every column name: GetFields turns each member's name into a DBField, and DBFieldItem
' and Fn look fields up by the same names. The constraint, foreign-key and index routines pass
' those names on to ADOMod and QTel5000Main. Each of these routines reads dsNew.Tables(TableName),
' so the table must already exist in the DataSet they receive.
Imports Unique
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema

    Partial Public Class QTel5000NPA
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region "Properties..."
        ''' <summary>
        ''' Returns TblName. Every DBField built in GetFields and every qualified name from Fn takes
        ''' the table name from here, so the field list and the constraints always agree on the
        ''' table.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Builds the field list on first read and then serves the same cached collection from
        ''' m_DbFields for the life of this instance.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

#End Region

#Region "Functions..."

        ''' <summary>
        ''' Adds one DBField per Fields member, in enum order, each named by the member's ToString.
        ''' A member missing here has no column, and DBFieldItem finds no field for it.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            ' Assigns the cache as well as returning it, so calling GetFields again replaces
            ' whatever DBFields had cached with a fresh collection.
            m_DbFields = New DBFieldCollection
            ' The row key gets DbFieldDefault.NewGuid as its default, and CreateTableConstraints
            ' makes it unique on its own.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Type_Identifier.ToString, True, GetType(System.String), 1, , , , , "V or X table type.  NOTE: 'X' table line number is always equal to: 'V' table line number plus 23 if regular or integrated namelist."))
            m_DbFields.Add(New DBField(TableName, Fields.QTel5000MainGUID.ToString, True, GetType(System.Guid), , , , , , "Reference to the main QTEL 5000 rate pointer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Client_File_Identification.ToString, True, GetType(System.String), 5, , , , , "Identification code for the client file."))
            m_DbFields.Add(New DBField(TableName, Fields.End_Of_Table_Flag.ToString, True, GetType(System.String), 1, , , , , "Identification code for the customer record."))
            m_DbFields.Add(New DBField(TableName, Fields.Record_Sequence_Number.ToString, True, GetType(System.String), 2, , , , , "Identification code for the customer record."))
            ' The 36 entry columns are all strings with a size argument of 3, giving 36 x 3 = 108
            ' characters per row. The two-digit suffixes keep the names in numeric order when
            ' sorted as text, so Table_Entry_02 sorts before Table_Entry_10.
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_01.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_02.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_03.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_04.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_05.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_06.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_07.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_08.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_09.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_10.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_11.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_12.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_13.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_14.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_15.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_16.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_17.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_18.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_19.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_20.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_21.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_22.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_23.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_24.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_25.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_26.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_27.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_28.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_29.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_30.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_31.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_32.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_33.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_34.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_35.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            m_DbFields.Add(New DBField(TableName, Fields.Table_Entry_36.ToString, True, GetType(System.String), 3, , , , , "36 x 3 table entries."))
            ' The size argument is 0 here, unlike the string fields. This column is also part of
            ' the composite unique key, so one parent can hold several rows that differ only by
            ' date.
            m_DbFields.Add(New DBField(TableName, Fields.Effective_Date.ToString, True, GetType(System.DateTime), 0, , , , , "The date that the record is effective from.  The previous matching record is no longer effective starting on this date."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Adds two unique constraints to the table already present in dsNew: one on the row key
        ''' alone and one composite natural key.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(QTel5000NPA.Fields.GUID))
            ' The composite key spans parent GUID, effective date, table type, client file and
            ' sequence number. For example, a V row and an X row with the same parent, date,
            ' client file and sequence "01" are both allowed, but a second V row with all five
            ' values equal is rejected.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(QTel5000NPA.Fields.QTel5000MainGUID), Fn(QTel5000NPA.Fields.Effective_Date), Fn(QTel5000NPA.Fields.Table_Type_Identifier), Fn(QTel5000NPA.Fields.Client_File_Identification), Fn(QTel5000NPA.Fields.Record_Sequence_Number))

        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Ties QTel5000MainGUID to the main record's GUID through QTel5000Main and passes
            ' System.Data.Rule.Cascade for both rules.
            QTel5000Main.RelateToGUID(dsNew, TableName, Fn(QTel5000NPA.Fields.QTel5000MainGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub
        ''' <summary>
        ''' Adds a non-unique index on the parent reference, because many rows share one parent
        ''' across dates, table types and sequence numbers.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(QTel5000NPA.Fields.QTel5000MainGUID))
        End Sub


#End Region

#Region "Subs..."


#End Region

#Region "Enums..."


#End Region

#Region "Declarations..."
#Region "Fields..."

#End Region

#Region "Variables..."
        ''' <summary>
        ''' Cache behind DBFields. It stays Nothing until the first read of DBFields or a call to
        ''' GetFields.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Default property, so an instance can be indexed directly, as in item(Fields.GUID). It
        ''' converts the enum member to its name and looks that name up in DBFields, which builds
        ''' the list if needed.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

#End Region

#End Region

#Region "Utility Functions..."
        ''' <summary>
        ''' Returns the member's name, optionally qualified with the table. For example,
        ''' Fn(Fields.Table_Entry_05) gives "Table_Entry_05", and Fn(Fields.Table_Entry_05, True)
        ''' gives TableName &amp; ".Table_Entry_05".
        ''' </summary>
        Public Overloads ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

#End Region

#Region "IClsDatabaseSchema Interface..."

        ''' <summary>
        ''' Fixed text. It is not tied to an interface member in this class, so only callers that
        ''' reach it by name read it.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Detail NXX related data for QTEL 5000 raw data import."
            End Get
        End Property
        ''' <summary>
        ''' Always True. Like Description, it is a plain public property with no Implements clause.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Builds a fresh MetaSchemaProperties on each call, registers "QTel5000RateData" as an
        ''' action class, allows raw collection and disallows creating new rows from a report.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim dbProp As New Meta.DBSchema.MetaSchemaProperties

            dbProp.ActionClass.Add("QTel5000RateData")

            dbProp.AllowRawCollection = True
            dbProp.AllowNewFromReport = False

            Return dbProp
        End Function

#End Region

#Region "IClsChangedSchema Interface..."
        ''' <summary>
        ''' Reports schema changes for this table. The only entry is a deleted field named
        ''' "Table_Entries", which appears nowhere in the current Fields enum or field list.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim Changes As New List(Of Utility.ChangeSchemaItem)

            Changes.Add(Utility.ChangeSchemaItem.DeletedField("Table_Entries", #7/6/2022#))


            Return Changes
        End Function
#End Region

        ''' <summary>
        ''' Member names are used verbatim as column names in GetFields, Fn and DBFieldItem, so
        ''' renaming a member renames its column. Any such change also has to be reflected through
        ''' GetChanges, as the deleted "Table_Entries" field is.
        ''' </summary>
        Public Enum Fields
            GUID
            Table_Type_Identifier
            QTel5000MainGUID
            Client_File_Identification
            End_Of_Table_Flag
            Record_Sequence_Number
            Table_Entry_01
            Table_Entry_02
            Table_Entry_03
            Table_Entry_04
            Table_Entry_05
            Table_Entry_06
            Table_Entry_07
            Table_Entry_08
            Table_Entry_09
            Table_Entry_10
            Table_Entry_11
            Table_Entry_12
            Table_Entry_13
            Table_Entry_14
            Table_Entry_15
            Table_Entry_16
            Table_Entry_17
            Table_Entry_18
            Table_Entry_19
            Table_Entry_20
            Table_Entry_21
            Table_Entry_22
            Table_Entry_23
            Table_Entry_24
            Table_Entry_25
            Table_Entry_26
            Table_Entry_27
            Table_Entry_28
            Table_Entry_29
            Table_Entry_30
            Table_Entry_31
            Table_Entry_32
            Table_Entry_33
            Table_Entry_34
            Table_Entry_35
            Table_Entry_36
            Effective_Date
        End Enum
    End Class

End Namespace
