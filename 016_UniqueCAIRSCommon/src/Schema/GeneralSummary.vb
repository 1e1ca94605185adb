' Describes the GeneralSummary table, which has a single Int32 column, Total_Records. The field
' collection is built on the first DbFields access and cached. DbFieldItem and BuildTable both
' read from that cache. Field names come from the Fields enum text, so renaming an enum member
' renames the column.
Imports Unique.Utilities

''' <summary>
''' Summary Table
''' </summary>
Namespace Schema
Public Class GeneralSummary
    Private m_dbFields As DBFieldCollection

    Public Enum Fields   'If these values change then update definitions in GeneralSummary Table in stored procedures.
        Total_Records
    End Enum

    ''' <summary>
    ''' With removeUnderscores set, Total_Records comes back as "Total Records". Otherwise it comes
    ''' back as the enum name unchanged.
    ''' </summary>
    Default Public ReadOnly Property Fn(ByVal whichField As GeneralSummary.Fields, Optional ByVal removeUnderscores As Boolean = False) As String
        Get
            If removeUnderscores = True Then
                Return Replace(whichField.ToString, "_", Space(1))
            End If
            Return whichField.ToString()
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        Dim x As New DBFieldCollection()

        x.Add(New DBField(TableName, Fields.Total_Records.ToString, True, GetType(System.Int32), 0, DbFieldDefault.NotNull))

        Return x
    End Function
    Public ReadOnly Property DbFields() As DBFieldCollection
        Get
            ' The collection is built once, and later calls return the same collection object.
            If m_dbFields Is Nothing Then
                m_dbFields = GetFields()
            End If
            Return m_dbFields
        End Get
    End Property
    Public ReadOnly Property DbFieldItem(ByVal whichField As Fields) As Utilities.DBField
        Get
            ' The lookup key is the enum name, which matches the name GetFields gave the field.
            Return DbFields(whichField.ToString)
        End Get
    End Property
    Public Const TblName = "GeneralSummary"
    Public ReadOnly Property TableName() As String
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Each field becomes a column named by its NameInView and typed by its DataType. The table has
    ''' no rows.
    ''' </summary>
    Public Function BuildTable() As DataTable
        Dim Tbl As New DataTable(TableName)
        For Each infoField As DBField In DbFields
            Tbl.Columns.Add(infoField.NameInView, infoField.DataType)
        Next
        Return Tbl
    End Function
End Class

End Namespace
