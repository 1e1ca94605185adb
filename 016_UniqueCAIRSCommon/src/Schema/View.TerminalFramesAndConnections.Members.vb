' Members that the classes of View.TerminalFramesAndConnections.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class TerminalAppearanceUsage
            Public Shared ReadOnly Property ViewNameShared As String
                Get
                    Return "TerminalAppearanceUsage"
                End Get
            End Property
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class TerminalConnectionList
            Public Shared ReadOnly Property ViewNameShared As String
                Get
                    Return "TerminalConnectionList"
                End Get
            End Property
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class TerminalFrameList
            Public Shared ReadOnly Property ViewNameShared As String
                Get
                    Return "TerminalFrameList"
                End Get
            End Property
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class TerminalFrameUsage
            Public Shared ReadOnly Property ViewNameShared As String
                Get
                    Return "TerminalFrameUsage"
                End Get
            End Property
        End Class
    End Class
End Namespace
