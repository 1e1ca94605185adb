' Members that the classes of View.CellPhoneList.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class CellPhoneList
            Public Const ViewNameShared As String = "CellPhoneList"
            ' Alias of the derived table of open billed assignments that the query text joins on
            ' the telephone number; GetFields reads the account columns from it.
            Private Const TempView As String = "TempView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
