Namespace Classes

    Partial Public Class Enums

        ''' <summary>
        ''' Billing types of a billed assignment, as the set screens' account look-ups filter them
        ''' (018 CiscoPhone's select; AS5300Phone's twin query checks the same code, 12, as a literal).
        ''' </summary>
        Public Enum BillingType As Byte
            DirectoryListing = 12
        End Enum

    End Class

End Namespace
