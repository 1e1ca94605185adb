' Gap file: the dropdown table definition that Schema.Utility.DropdownTableStandard builds on.
Imports Unique.Meta

Namespace Schema.Customization

    ''' <summary>
    ''' Defines a dropdown table: a ValueKEY column of the given key type and a DataVALUE column
    ''' with the text listed for each key.
    ''' </summary>
    Public Class DropdownTableStandard
        Implements IClsDataDefinition

        Public Const ValueKeyColumnName As String = "ValueKEY"
        Public Const DataValueColumnName As String = "DataVALUE"

        Private ReadOnly m_DropdownTableName As String
        Private ReadOnly m_ValueKeyDataType As Type

        Public Sub New()
            Me.New(Nothing, GetType(Guid))
        End Sub

        ''' <summary>With only a name, the value key type is Guid.</summary>
        Public Sub New(dropdownTableName As String)
            Me.New(dropdownTableName, GetType(Guid))
        End Sub

        Public Sub New(dropdownTableName As String, valueKeyDataType As Type)
            m_DropdownTableName = dropdownTableName
            m_ValueKeyDataType = valueKeyDataType
        End Sub

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return m_DropdownTableName
            End Get
        End Property

        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                Dim fields As New DBFieldCollection
                fields.Add(New DBField(m_DropdownTableName, ValueKeyColumnName, False, m_ValueKeyDataType))
                fields.Add(New DBField(m_DropdownTableName, DataValueColumnName, False, GetType(String)))
                Return fields
            End Get
        End Property

        ''' <summary>The name of the key column, as the Fn of a schema class gives a column name.</summary>
        Public ReadOnly Property FnValueKey As String
            Get
                Return ValueKeyColumnName
            End Get
        End Property

        ''' <summary>The name of the text column.</summary>
        Public ReadOnly Property FnDataValue As String
            Get
                Return DataValueColumnName
            End Get
        End Property

        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Return New DBSchema.MetaSchemaProperties
        End Function

        ''' <summary>Adds a row with this key and text to a table built from this definition.</summary>
        Public Function AddToTable(dtDropdown As DataTable, valueKey As Object, dataValue As String) As DataRow
            Dim row As DataRow = dtDropdown.NewRow
            row(ValueKeyColumnName) = If(valueKey, DBNull.Value)
            row(DataValueColumnName) = dataValue
            dtDropdown.Rows.Add(row)
            Return row
        End Function

    End Class

End Namespace
