' Members that the classes of View.StandardReportsAndSystemMetadata.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class StandardReportList
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class StandardDirectoryCALTETIXSetList
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SystemMetadataMenuReportConfiguration
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SystemMetadataFileHistory
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class StandardDirectoryCALTETIXSetList
            Public Const ViewNameShared As String = "StandardDirectoryCALTETIXSetList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class StandardReportList
            Public Const ViewNameShared As String = "StandardReportList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SystemMetadataFileHistory
            Public Const ViewNameShared As String = "SystemMetadataFileHistory"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SystemMetadataMenuReportConfiguration
            Public Const ViewNameShared As String = "SystemMetadataMenuReportConfiguration"
        End Class
    End Class
End Namespace
