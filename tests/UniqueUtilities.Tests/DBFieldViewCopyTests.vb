' Defines a minimal table schema through IClsDataDefinition and checks the DBField constructor
' that copies one of its columns into a view, chosen by enum member. The copy is a new field that
' keeps the column's length but drops its relationship. The table's own field stays unchanged, and
' the copy is written with its view name as alias. A given length replaces the column's, and an
' enum member the schema has no field for is refused.
Imports Unique.Meta.DBSchema

Public Class DBFieldViewCopyTests

    Private Class OrderTable
        Implements IClsDataDefinition

        Public Enum Fields
            GUID
            Order_Number
        End Enum

        Private ReadOnly m_fields As New DBFieldCollection

        Public Sub New()
            m_fields.Add(New DBField("Work_Order_Main", Fields.GUID.ToString, True, GetType(Guid)), Fields.GUID.ToString)
            ' Order_Number carries a SchemaRelationship back to this table, which the view copy
            ' below is expected to leave out.
            m_fields.Add(New DBField("Work_Order_Main", Fields.Order_Number.ToString, True, GetType(String), 50, DbFieldDefault.OmitFieldDefault, New DBField.SchemaRelationship(Me, Fields.GUID.ToString, Fields.Order_Number.ToString)), Fields.Order_Number.ToString)
        End Sub

        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                Return m_fields
            End Get
        End Property

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return "Work_Order_Main"
            End Get
        End Property

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Return New MetaSchemaProperties
        End Function
    End Class

    <Fact>
    Public Sub ViewFieldIsANewFieldOfTheTableColumnWithoutItsLookup()
        Dim table As New OrderTable
        Dim view As New DBFieldCollection

        view.Add(New DBField(table, OrderTable.Fields.Order_Number), "Order")

        Dim fld = view("Order")
        ' A distinct object, plus the table field's NameInView staying Order_Number, shows the
        ' view name Order went only into the copy.
        Assert.NotSame(table.DataFields("Order_Number"), fld)
        Assert.Equal(50, fld.MaxLength)
        Assert.Null(fld.Relationship)
        Assert.Equal("Order_Number", table.DataFields("Order_Number").NameInView)
        Assert.Equal("Work_Order_Main.Order_Number AS Order", fld.BuildFieldAsNameInViewFieldForSqlQuery(DBField.EnumDBType.SQLServer))
    End Sub

    <Fact>
    Public Sub GivenLengthReplacesTheTableColumnsLength()
        ' A length of 0 still replaces the column's 50.
        Dim fld As New DBField(New OrderTable, OrderTable.Fields.Order_Number, 0, DbFieldDefault.Pick)
        Assert.Equal(0, fld.MaxLength)
    End Sub

    <Fact>
    Public Sub FieldTheSchemaLacksIsRefused()
        ' Monday has the same numeric value as Order_Number, yet the constructor throws. The field
        ' is therefore looked up by member name, and no field is named Monday.
        Assert.Throws(Of ArgumentException)(Function() New DBField(New OrderTable, DayOfWeek.Monday))
    End Sub

End Class
