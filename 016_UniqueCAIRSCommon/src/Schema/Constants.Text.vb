' Constants.Text, the pieces of SQL text that the fill-percentage views
' (BuildingFillPercentage.vb, ConnectionFillPercentage.vb) append one after another into their
' query text. The _1x1 names carry one space on each side.

Namespace Schema
    Public NotInheritable Class Constants
        Public NotInheritable Class Text
            Public Const SELECT_LOWER As String = "select "
            Public Const COMMA As String = ", "
            Public Const PERIOD As String = "."
            Public Const EQUALS As String = "="
            Public Const IS_NULL As String = " IS NULL"
            Public Const SUM_1x1 As String = " SUM( "
            Public Const RIGHT_PERENTHESIS_WITH_SPACES_1X1 As String = " ) "
        End Class
    End Class
End Namespace
