' Defines the NXX detail table for the QTel5000 raw data import: ten columns, a unique key, a link
' to the main record and an index on that link. DBFields builds the column list on first access
' and caches it. The enum names double as column names, so Fn, DBFieldItem and the constraint
' methods all depend on GetFields naming each column with its Fields member's ToString.
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each find their table in
' the given DataSet by TableName, so that table has to be added first.
Imports Unique.Utilities

Namespace Schema


#Region "Customer"

    Partial Public Class QTel5000RegularDetailNXX
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Returns a fresh object on each call, naming QTel5000RateData as its only action class,
        ''' with raw collection allowed and new-from-report disallowed.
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
                Return QTel5000RegularDetailNXX.TblName
            End Get
        End Property

#Region " DataFields"
        ''' <summary>
        ''' Cached column list, filled once by GetFields from the DBFields getter.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Only GUID gets the New_GUID_Pk default. Every other column keeps LeaveSqlDefault.
        ''' Calling this method again overwrites m_DbFields with a new collection.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.New_GUID_Pk))
            m_DbFields.Add(New DBField(Me.TableName, Fields.QTel5000MainGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Reference to the main QTEL 5000 rate pointer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Client_File_Identification.ToString, True, GetType(System.String), 5, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.End_Of_Table_Flag.ToString, True, GetType(System.String), 1, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Area_Code_NPA.ToString, True, GetType(System.String), 3, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Record_Sequence_Number_within_NPA.ToString, True, GetType(System.String), 2, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            ' The size of 100 follows from the description: 50 references at 2 positions each
            ' gives 50 × 2 = 100.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference.ToString, True, GetType(System.String), 100, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "50 x Rate Table Line Reference (2 positions each)"))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Flag.ToString, True, GetType(System.String), 1, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Secondary_Rate_Line_Reference.ToString, True, GetType(System.String), 1, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))

            m_DbFields.Add(New DBField(Me.TableName, Fields.Effective_Date.ToString, True, GetType(System.DateTime), 0, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "The date that the record is effective from.  The previous matching record is no longer effective starting on this date."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read triggers GetFields. Later reads return the cached collection unchanged.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = Me.GetFields
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Call Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})
            ' A detail row is unique by five columns together: parent record, Effective_Date,
            ' Client_File_Identification, Area_Code_NPA and Record_Sequence_Number_within_NPA. For
            ' example, two rows for the same parent, date, client file and NPA must differ in
            ' their sequence number.
            Call Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.QTel5000MainGUID), Fn(Fields.Effective_Date), Fn(Fields.Client_File_Identification), Fn(Fields.Area_Code_NPA), Fn(Fields.Record_Sequence_Number_within_NPA)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Hands the bare QTel5000MainGUID column name to QTel5000Main.RelateToGUID, with
            ' Cascade given for both rule arguments.
            Call QTel5000Main.RelateToGUID(dsNew, Me.TableName, Fn(QTel5000RegularDetailNXX.Fields.QTel5000MainGUID, False), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The only index added is a non-unique one on the parent GUID column.
            Call Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.QTel5000MainGUID)})
        End Sub

        Public Enum Fields
            GUID
            QTel5000MainGUID
            Client_File_Identification
            End_Of_Table_Flag
            Area_Code_NPA
            Record_Sequence_Number_within_NPA
            Rate_Table_Line_Reference
            Rate_Flag
            Secondary_Rate_Line_Reference
            Effective_Date
        End Enum

#End Region

        ''' <summary>
        ''' Converts the enum member to its name and reads that entry from DBFields. A member with
        ''' no matching DBField in GetFields would have nothing to find.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fields.Area_Code_NPA yields "Area_Code_NPA". Passing True prefixes the table name and a
        ''' dot.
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
                Return "Detail NXX related data for QTEL 5000 raw data import."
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
