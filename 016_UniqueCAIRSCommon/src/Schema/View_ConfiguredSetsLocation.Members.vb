' Members that the classes of View_ConfiguredSetsLocation.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class ConfiguredSetsLocation
            Public Const ViewNameShared As String = "ConfiguredSetsLocation"
            Private m_DbFields As DBFieldCollection
            ' Alias of the OUTER APPLY table that gives First_Connection and First_Pair; GetFields
            ' reads those two columns from it.
            Private Const mc_ApplySubQueryName As String = "ApplySubQuery"
        End Class
    End Class
End Namespace
