' Defines the calendar table for the QTel5000 raw data import: its columns, its DataSet
' constraints and its index, so schema-building code can shape the table from one object. The
' column list is built once, on the first read of DBFields, and then cached. DBFieldItem and Fn
' both turn a Fields enum value into a column name through its ToString text, so each enum
' member's name must match the name its DBField was given. The three Create methods look the table
' up by TableName in the DataSet they receive, so that table must already be in it.
Imports Unique.Utilities

Namespace Schema


#Region "Calendar"

    Partial Public Class QTel5000Calendar
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, so a caller that changes the returned
        ''' object does not affect later calls.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Meta.DBSchema.MetaSchemaProperties
            MetaProps.ActionClass.Add("QTel5000RateData")
            MetaProps.AllowRawCollection = True
            MetaProps.AllowNewFromReport = False
            Return MetaProps
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return QTel5000Calendar.TblName
            End Get
        End Property

#Region " DataFields"
        ''' <summary>
        ''' Cached column list. It stays Nothing until the first DBFields read fills it through
        ''' GetFields.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Adds the seven columns in enum order, each named by its Fields member's ToString. It
        ''' also writes m_DbFields itself, so a second call replaces the cached list.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.New_GUID_Pk))
            m_DbFields.Add(New DBField(Me.TableName, Fields.QTel5000MainGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Reference to the main QTEL 5000 rate pointer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Year.ToString, True, GetType(System.String), 4, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.End_Of_Table_Flag.ToString, True, GetType(System.String), 1, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Month.ToString, True, GetType(System.String), 2, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Calendar_Data_for_Month.ToString, True, GetType(System.String), 31, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Effective_Date.ToString, True, GetType(System.DateTime), 0, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "The date that the rate is effective from.  The previous matching record is no longer effective starting on this date."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the list lazily on first access and then returns the same collection every time.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = Me.GetFields
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Call Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})
            ' Only one row may exist per parent record, Effective_Date, Year and Month. Two rows
            ' that differ only in Month are allowed.
            Call Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.QTel5000MainGUID), Fn(Fields.Effective_Date), Fn(Fields.Year), Fn(Fields.Month)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The column name is built with False, so the bare name goes to RelateToGUID, with
            ' Cascade passed for both rule arguments.
            Call QTel5000Main.RelateToGUID(dsNew, Me.TableName, Fn(QTel5000Calendar.Fields.QTel5000MainGUID, False), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Call Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.QTel5000MainGUID)})
        End Sub

        Public Enum Fields
            GUID
            QTel5000MainGUID
            Year
            End_Of_Table_Flag
            Month
            Calendar_Data_for_Month
            Effective_Date
        End Enum
#End Region

        ''' <summary>
        ''' Indexer keyed by the enum. It looks up the member's name in DBFields, which triggers the
        ''' lazy build on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Gives "Month" for Fields.Month, or TableName &amp; ".Month" when IncludeTableInName is
        ''' True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String = WhichField.ToString
                If IncludeTableInName Then FieldName = TableName & "." & FieldName
                Return FieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Calendar related data for QTEL 5000 raw data import."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

#End Region

End Namespace
