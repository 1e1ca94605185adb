' SqlStatements, the SQL words the schema views (SetTypeList, SetTypeBySwitchGUID,
' View.82) append one after another into their query text, each with its own spaces, and the
' SELECT clause they build from a view's fields.

Public NotInheritable Class SqlStatements
    Public Const FROM As String = " FROM "
    Public Const WHERE As String = " WHERE "
    Public Const INNERJOIN As String = " INNER JOIN "
    Public Const [ON] As String = " ON "
    Public Const EQUAL As String = " = "
    Public Const UNION As String = " UNION "

    ''' <summary>
    ''' "SELECT " and each field as the query names it for the view (its expression or column with
    ''' the NameInView alias), comma separated, in the collection's order.
    ''' </summary>
    Public Shared Function CreateSelectClause(ByVal viewFields As DBFieldCollection, ByVal databaseType As DBField.EnumDBType) As String
        Dim str As New System.Text.StringBuilder(1024)
        str.Append("SELECT ")
        Dim addComma As Boolean
        For Each fld As DBField In viewFields
            If addComma Then str.Append(",")
            str.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            addComma = True
        Next
        Return str.ToString
    End Function
End Class
