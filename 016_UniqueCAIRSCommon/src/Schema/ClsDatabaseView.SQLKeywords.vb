' ClsDatabaseView, the SQL words that the views of View.BilledHistoryByExtension.vb join into their query
' text. Each carries its own spaces, as View's private constants of the same names do, so pieces
' can be appended one after another.

Namespace Schema
    Public NotInheritable Class ClsDatabaseView
        Public Const [FROM] As String = " FROM "
        Public Const [WHERE] As String = " WHERE "
        Public Const [AS] As String = " AS "
        Public Const INNERJOIN As String = " INNER JOIN "
        Public Const [ON] As String = " ON "
        Public Const EQUAL As String = " = "
        Public Const NOT_EQUAL As String = " <> "
        Public Const [OR] As String = " OR "
    End Class
End Namespace
