' The dropdown table definition that Schema.Utility.DropdownTableStandard builds on.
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

        Private m_fields As DBFieldCollection

        ''' <summary>The key and text columns; built once, so a caller may add columns to the definition (DBFields) before a table is built from it.</summary>
        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_fields Is Nothing Then
                    m_fields = New DBFieldCollection
                    m_fields.Add(New DBField(m_DropdownTableName, ValueKeyColumnName, False, m_ValueKeyDataType))
                    m_fields.Add(New DBField(m_DropdownTableName, DataValueColumnName, False, GetType(String)))
                End If
                Return m_fields
            End Get
        End Property

        ''' <summary>The columns of the definition (the same collection as DataFields), as a schema class names them.</summary>
        Public ReadOnly Property DBFields As DBFieldCollection
            Get
                Return DataFields
            End Get
        End Property

        ''' <summary>The name of the dropdown table, as a schema class names its table.</summary>
        Public ReadOnly Property TableName As String
            Get
                Return m_DropdownTableName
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

        ''' <summary>
        ''' Raised by AddToTable when the table lacks the key or text column of this definition, so a
        ''' handler (Display.Properties.DropdownTableUseDataStructureItem) gives the table this data
        ''' structure before the row is added.
        ''' </summary>
        Public Event UseDataStructureItem(ByVal sender As Object, ByVal dtDropdown As DataTable)

        ''' <summary>Adds a row with this key and text to a table built from this definition.</summary>
        Public Function AddToTable(dtDropdown As DataTable, valueKey As Object, dataValue As String) As DataRow
            If Not dtDropdown.Columns.Contains(ValueKeyColumnName) OrElse Not dtDropdown.Columns.Contains(DataValueColumnName) Then
                RaiseEvent UseDataStructureItem(Me, dtDropdown)
            End If
            Dim row As DataRow = dtDropdown.NewRow
            row(ValueKeyColumnName) = If(valueKey, DBNull.Value)
            row(DataValueColumnName) = dataValue
            dtDropdown.Rows.Add(row)
            Return row
        End Function

    End Class

End Namespace
