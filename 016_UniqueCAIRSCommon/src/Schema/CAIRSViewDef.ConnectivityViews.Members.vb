' Members that the classes of CAIRSViewDef.ConnectivityViews.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class ConnectivityReportView
            ' Aliases of the three copies of ConnectivityListView that the query joins.
            Private Const CURRENT_CONNECTIVITY_LIST_VIEW As String = "CurrentConnectivityList"
            Private Const PREVIOUS_CONNECTIVITY_LIST_VIEW As String = "PreviousConnectivityList"
            Private Const NEXT_CONNECTIVITY_LIST_VIEW As String = "NextConnectivityList"
            Public Const ViewNameShared As String = "ConnectivityReportView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CrossConnectSetView
            Public Const ViewNameShared As String = "CrossConnectSetView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BuildingTerminalConnectionPathHelper
            Public Const ViewNameShared As String = "BuildingTerminalConnectionPathHelper"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BuildingTerminalConnectionPathRange
            Public Const ViewNameShared As String = "BuildingTerminalConnectionPathRange"
            Private m_DbFields As DBFieldCollection
            ' The column names that Sub New reads once and the query text is formatted with.
            Private GUID, BuildingGUID, TerminalGUID, ConnectionGroupGUID, ConnectionPathGUID, Site,
                Building_Name, Building_Type, Terminal_Name, Terminal_Type, Connection_Name,
                Connection_Type, Start_Path_Number, End_Path_Number, Path_Number As String
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BuildingTerminalConnectionPathHelper
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class QuerySchema
                Public Site As Site
                Public Building As Building
                Public Terminal As Terminal
                Public ConnectionGroup As ConnectionGroup
                Public ConnectionPath As ConnectionPath
                Public BuildingType As BuildingType
                Public TerminalType As TerminalType
                Public ConnectionType As ConnectionType
                Public ConnectionMultiple As ConnectionMultiple
            End Class
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BuildingTerminalConnectionPathRange
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class QuerySchema
                Public BuildingTerminalConnectionPathHelper As BuildingTerminalConnectionPathHelper
            End Class
        End Class
    End Class
End Namespace
