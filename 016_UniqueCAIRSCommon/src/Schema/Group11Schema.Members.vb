' Gap file: members that the classes of Group11Schema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name).

Namespace Schema
    Partial Class SetButton
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetNotes
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetButtonFeatures
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetMainTempFeatureAdds
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetButtonTempFeatureAdds
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
