' Gap file: members that the classes of NumberPlanSwitchAssociation.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class NumberPlanSwitchAssociation
        Public Const TblName As String = "NumberPlanSwitchAssociation"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class NumberPlanAlternateRange
        Public Const TblName As String = "NumberPlanAlternateRange"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class NumberPlanAlternateRangeListing
        Public Const TblName As String = "NumberPlanAlternateRangeListing"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class DisplayCustomization
        Public Const TblName As String = "DisplayCustomization"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class UserDisplayCustomization
        Public Const TblName As String = "UserDisplayCustomization"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class ProfileDisplayGroup
        Public Const TblName As String = "ProfileDisplayGroup"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
