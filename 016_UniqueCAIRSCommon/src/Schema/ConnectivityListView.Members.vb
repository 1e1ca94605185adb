' Members that the classes of ConnectivityListView.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class ConnectivityListView
            Public Const ViewNameShared As String = "ConnectivityListView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectivityListView
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class TheSchema
                Public ConnectionPath As ConnectionPath
                Public ConnectionGroup As ConnectionGroup
                Public CrossPath As CrossPath
                Public CrossTerminal As CrossTerminal
                Public CrossConnect As CrossConnect
                Public CrossJack As CrossJack
                Public Terminal As Terminal
                Public Building As Building
                Public Site As Site
                Public ConnectionMultiple As ConnectionMultiple
                Public TerminalFrame As TerminalFrame
                Public InConnectionMultiple As ConnectionMultiple
                Public InTerminalFrame As TerminalFrame
            End Class
        End Class
    End Class
End Namespace
