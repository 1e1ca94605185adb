' Members that the classes of View.PhoneBookLookups.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class DirectoryLinePhoneBookLookup
            Public Const ViewNameShared As String = "DirectoryLinePhoneBookLookup"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class As5300PhoneBookLookup
            Public Const ViewNameShared As String = "As5300PhoneBookLookup"
            Private m_DbFields As DBFieldCollection

            ' The tables the query reads: the AS5300 set, its assignment and cross connect (created by
            ' the constructor in View.QuerySchemas.vb).
            Private Class ViewSchema
                Public AS5300Phone As AS5300Phone
                Public Assignment As Assignment
                Public CrossConnect As CrossConnect
            End Class
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CiscoPhoneBookLookup
            Public Const ViewNameShared As String = "CiscoPhoneBookLookup"
            Private m_DbFields As DBFieldCollection

            ' The tables the query reads: the Cisco set, its buttons and directory numbers, their
            ' number plan listing, and the set's assignment and cross connect (created by the
            ' constructor in View.QuerySchemas.vb).
            Private Class ViewSchema
                Public CiscoPhone As CiscoPhone
                Public CiscoButton As CiscoButton
                Public CiscoDirectory As CiscoDirectory
                Public NumberPlanListing As NumberPlanListing
                Public Assignment As Assignment
                Public CrossConnect As CrossConnect
            End Class
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryLinePhoneBookLookup
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class QuerySchema
                Public DirectoryLine As DirectoryLine
                Public SetMain As SetMain
                Public NumberPlanListing As NumberPlanListing
                Public CrossConnect As CrossConnect
                Public SetButton As SetButton
                Public Assignment As Assignment
            End Class
        End Class
    End Class
End Namespace
