' Members that the classes of View.SubscriberAccountCurrentView.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class SubscriberUnofficialDetail
            Public Shared ReadOnly Property ViewNameShared As String
                Get
                    Return "SubscriberUnofficialDetail"
                End Get
            End Property
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SubscriberAccountCurrentView
            Public Shared ReadOnly Property ViewNameShared As String
                Get
                    Return "SubscriberAccountCurrentView"
                End Get
            End Property
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SubscriberNotesView
            Public Shared ReadOnly Property ViewNameShared As String
                Get
                    Return "SubscriberNotesView"
                End Get
            End Property
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SwitchFeaturesByPackageDetailed
            Public Shared ReadOnly Property ViewNameShared As String
                Get
                    Return "SwitchFeaturesByPackageDetailed"
                End Get
            End Property
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SwitchFeaturesDetailed
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
