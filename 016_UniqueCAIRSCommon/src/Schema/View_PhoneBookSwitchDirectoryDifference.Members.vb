' Members that the classes of View_PhoneBookSwitchDirectoryDifference.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PhoneBookSwitchDirectoryDifference
            Public Const ViewNameShared As String = "PhoneBookSwitchDirectoryDifference"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PhoneBookSwitchDirectoryDifference
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class QuerySchema
                Public DirectoryLine As DirectoryLine
                Public SetMain As SetMain
                Public NumberPlanListing As NumberPlanListing
                Public CrossConnect As CrossConnect
                Public SetButton As SetButton
                Public Assignment As Assignment
                Public FieldCustomization As FieldCustomization
                Public DisplayCustomization As DisplayCustomization
                Public Subscriber As SubscriberMain
                Public OrganizationPath As OrgData
                Public SitePath As SitePath
                Public Building As Building
            End Class
        End Class
    End Class
End Namespace
