' Members that the classes of Group11Schema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SetButton
        Public Const TblName As String = "SetButton"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetNotes
        Public Const TblName As String = "SetNotes"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetButtonFeatures
        Public Const TblName As String = "SetButtonFeatures"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetMainTempFeatureAdds
        Public Const TblName As String = "SetMainTempFeatureAdds"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetButtonTempFeatureAdds
        Public Const TblName As String = "SetButtonTempFeatureAdds"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
