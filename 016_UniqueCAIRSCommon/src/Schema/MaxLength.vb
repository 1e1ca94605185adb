' Defines an in-memory table of three columns: FieldName, MaxLength and RequiredBySystem. Fn gives
' each column the enum member's name and FieldDataType gives its type, and CreateTable combines
' both to build the DataTable.
Namespace Schema
Public Class MaxLength
    Public Const TblName As String = "MaxLength"
    Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
        Get
            Return whichField.ToString
        End Get
    End Property
    Public ReadOnly Property FieldDataType(ByVal whichField As Fields) As System.Type
        Get
            Select Case whichField
                Case Fields.FieldName
                    Return GetType(String)
                Case Fields.MaxLength
                    Return GetType(Int32)
                Case Fields.RequiredBySystem
                    Return GetType(Boolean)
                Case Else
                    ' Reached only by values outside the three named members, such as an integer
                    ' cast to Fields.
                    Throw New Exception("Missing enum member in MaxLength table definition")
            End Select
        End Get
    End Property
    ''' <summary>
    ''' The table is named from TblName through TableName, and columns are added in enum order.
    ''' </summary>
    Public Function CreateTable() As Data.DataTable
        Dim RetVal As New Data.DataTable(TableName)
        RetVal.Columns.Add(Me.Fn(Fields.FieldName), Me.FieldDataType(Fields.FieldName))
        RetVal.Columns.Add(Me.Fn(Fields.MaxLength), Me.FieldDataType(Fields.MaxLength))
        RetVal.Columns.Add(Me.Fn(Fields.RequiredBySystem), Me.FieldDataType(Fields.RequiredBySystem))

        Return RetVal
    End Function

    Public Enum Fields
        FieldName
        MaxLength
        RequiredBySystem
    End Enum
    Public ReadOnly Property TableName() As String
        Get
            Return TblName
        End Get
    End Property
End Class
End Namespace
