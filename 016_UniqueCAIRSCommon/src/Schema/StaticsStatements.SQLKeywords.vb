' Statics.Statements, the SQL words that View.GlobalSearchCellPhoneTaskAndCircuit.vb and View.PortsBySwitchAndSite.vb join into their query
' text (Statics.Statements.FROM ...). Each carries its own spaces, as View's private constants of
' the same names do, so pieces can be appended one after another.
Namespace Global.Unique.Utilities
    Partial Public Class Statics
        Public NotInheritable Class Statements
            Public Const [SELECT] As String = " SELECT "
            Public Const [FROM] As String = " FROM "
            Public Const INNERJOIN As String = " INNER JOIN "
            Public Const LEFTJOIN As String = " LEFT OUTER JOIN "
            Public Const [ON] As String = " ON "
            Public Const EQUAL As String = " = "
            Public Const COMMA As String = ","
        End Class
    End Class
End Namespace
