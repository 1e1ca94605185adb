' Defines the schema of a lookup table that maps a one-character rate classification code to the
' call type and/or trunk found in call records. It also holds a flag that controls whether the
' rate modifier applies to the initial period. GetFields builds the field list once into
' m_DbFields when DBFields is first read. The only constraint is a unique GUID, and no foreign
' keys or indexes are created. Unlike the ALI transfer schemas, Fn here returns the Fields member
' name directly instead of the DBField's PermName.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Partial Public Class QTelCallDataRateMapping
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "DB Fields"
        Public Enum Fields
            GUID
            QTel_Rate_Classification
            Call_Type
            Trunk
            QTel_Classification_Description
            Apply_Rate_Modifier_for_Initial_Period
        End Enum

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p_SchemaProperties As New Meta.DBSchema.MetaSchemaProperties
            ' Registers the action class QTel5000RateData, not the SwitchSyncProject class used by
            ' the ALI transfer schemas.
            p_SchemaProperties.ActionClass.Add("QTel5000RateData")
            Return p_SchemaProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            '-----
            'Returns all Fields for the table (Sequence is Important)
            '-----

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' A length of 1 holds the code to a single character.
            m_DbFields.Add(New DBField(TableName, Fields.QTel_Rate_Classification.ToString, True, GetType(String), 1, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "Single character, which indicates the QTel rate classification code.  This code is used to determine which set of rate tables to use within the QTel rate data file."))
            ' Call_Type and Trunk are both optional, so a mapping can name either one or both.
            m_DbFields.Add(New DBField(TableName, Fields.Call_Type.ToString, False, GetType(String), 255, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The call type in the call record that uses this rate classification."))
            m_DbFields.Add(New DBField(TableName, Fields.Trunk.ToString, False, GetType(String), 255, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The trunk in the call record that uses this rate classification."))
            m_DbFields.Add(New DBField(TableName, Fields.QTel_Classification_Description.ToString, False, GetType(String), Nothing, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "A note that describes how this specific rate classification is used."))
            ' Defaults to false. The description string joins two parts with vbCrLf, and the run
            ' of spaces after it becomes part of the stored text.
            m_DbFields.Add(New DBField(TableName, Fields.Apply_Rate_Modifier_for_Initial_Period.ToString, True, GetType(Boolean), Nothing, DbFieldDefault.DefaultFalse, Nothing, Nothing, DBField.SqlAggregateType.None, "Each rate includes a modifier, and includes discounts and surcharges to the rate, which is multiplied by the result of the calculated rate to get the final rate for each call.  For direct dial calls, the Modifier is applied to both the initial and overtime period charges; " & vbCrLf & "                                       for operator-assisted, person-to-person and credit card calls, the Modifier is applied only to the overtime rate."))


            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read fills m_DbFields through GetFields; later reads reuse it.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If


                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' GUID values must be unique in the DataSet table named TableName, which must already
        ''' exist in dsNew.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            '-----
            'Add Table Constraints
            '-----
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            '-----

        End Sub

        ''' <summary>
        ''' None of this table's fields carries a relationship, so no foreign keys are added.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Default property: looks up the DBField by the enum member name in the cached collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum member name rather than DBFieldItem's PermName, so it never triggers
        ''' GetFields; Fn(Fields.Trunk, True) gives TableName &amp; ".Trunk".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim p_FieldName = WhichField.ToString

                If IncludeTableInName Then
                    p_FieldName = TableName & "." & p_FieldName
                End If


                Return p_FieldName
            End Get
        End Property

#End Region
        Public ReadOnly Property Description() As String
            Get
                Return "Relates a QTel rate classification code to a call type and/or trunk.  Call types with no classification code will not be billed."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
    End Class
End Namespace
