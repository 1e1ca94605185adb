' Defines the time-of-day table for the QTel5000 raw data import, giving the column definitions,
' DataSet constraints and index used to build that table. The column list is created lazily
' through DBFields and kept in m_DbFields. Fn and DBFieldItem take a Fields enum value and use its
' name as the column name, so the enum and the names added in GetFields must stay identical. The
' Create methods index the supplied DataSet by TableName, so they need that table to be present
' before they run.
Imports Unique.Utilities

Namespace Schema


#Region "Calendar"

    Partial Public Class QTel5000TimeOfDay
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Each call returns a new MetaSchemaProperties listing QTel5000RateData as the action
        ''' class, with AllowRawCollection True and AllowNewFromReport False.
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
                Return QTel5000TimeOfDay.TblName
            End Get
        End Property

#Region " DataFields"
        ''' <summary>
        ''' Holds the column list after the first DBFields read. Before that it is Nothing.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Adds nine columns in the same order as the Fields enum. GUID alone is given the
        ''' New_GUID_Pk default. The four rate step columns each take a size argument of 24.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.New_GUID_Pk))
            m_DbFields.Add(New DBField(Me.TableName, Fields.QTel5000MainGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Reference to the main QTEL 5000 rate pointer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Time_of_Day_Table_Number.ToString, True, GetType(System.String), 3, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.End_Of_Table_Flag.ToString, True, GetType(System.String), 1, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Step_Data_For_Weekdays.ToString, True, GetType(System.String), 24, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Step_Data_For_Saturday.ToString, True, GetType(System.String), 24, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Step_Data_For_Sunday.ToString, True, GetType(System.String), 24, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Step_Data_For_Holidays.ToString, True, GetType(System.String), 24, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Effective_Date.ToString, True, GetType(System.DateTime), 0, DbFieldDefault.LeaveSqlDefault, Nothing, Nothing, DBField.SqlAggregateType.None, "The date that the rate is effective from.  The previous matching record is no longer effective starting on this date."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Fills the cache through GetFields only when it is still Nothing, then returns it.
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
            ' Besides GUID, a row must be unique by parent record, Effective_Date and
            ' Time_of_Day_Table_Number. A second row with the same table number for the same
            ' parent is accepted only under a different effective date.
            Call Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.QTel5000MainGUID), Fn(Fields.Effective_Date), Fn(Fields.Time_of_Day_Table_Number)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relates the bare QTel5000MainGUID column to the main table through
            ' QTel5000Main.RelateToGUID, with both rule arguments set to Cascade.
            Call QTel5000Main.RelateToGUID(dsNew, Me.TableName, Fn(QTel5000TimeOfDay.Fields.QTel5000MainGUID, False), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Adds a non-unique index on the parent GUID column.
            Call Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.QTel5000MainGUID)})
        End Sub

        Public Enum Fields
            GUID
            QTel5000MainGUID
            Time_of_Day_Table_Number
            End_Of_Table_Flag
            Rate_Step_Data_For_Weekdays
            Rate_Step_Data_For_Saturday
            Rate_Step_Data_For_Sunday
            Rate_Step_Data_For_Holidays
            Effective_Date
        End Enum
#End Region

        ''' <summary>
        ''' Looks up the DBField whose name matches the enum member's ToString, building DBFields
        ''' first if needed.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fields.Effective_Date becomes "Effective_Date", or TableName &amp; ".Effective_Date"
        ''' with the flag set. Every constraint call here leaves the flag at False.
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
                Return "Time of Day related data for QTEL 5000 raw data import."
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
