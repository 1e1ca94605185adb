' Members that the classes of View.GlobalSearchSubscriberAndWorkOrder.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchSubscriber
            Public Const ViewNameShared As String = "GlobalSearchSubscriber"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchSubscriber
            ''' <summary>
            ''' Alias of the OUTER APPLY table that joins a subscriber's notes; GetFields reads the
            ''' notes column from it and CreateViewSelectQueryText names the table with it.
            ''' </summary>
            Private Const SubNts As String = "SubNts"
        End Class

        Partial Class GlobalSearchWorkOrder
            ''' <summary>
            ''' Alias of the OUTER APPLY table that joins a work order's notes; GetFields reads the
            ''' notes column from it, so the query text must give the table this name.
            ''' </summary>
            Private Const WrkNts As String = "WrkNts"
        End Class
    End Class
End Namespace
