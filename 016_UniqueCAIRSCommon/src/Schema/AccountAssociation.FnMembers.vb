' The column names the account-association lists of the data layer read as FnX
' properties (the account dropdown: account GUID and number, the account's organizations and its
' most recent status). Names that several joined tables share come with their table; the others
' are bare, so they also serve as column aliases.

Namespace Schema
    Partial Class BillingAccount
        ''' <summary>BillingAccount.GUID.</summary>
        Public ReadOnly Property FnGUID As String
            Get
                Return Fn(Fields.GUID, True)
            End Get
        End Property

        ''' <summary>The account's display data: its number.</summary>
        Public ReadOnly Property FnData As String
            Get
                Return Fn(Fields.Account_Number)
            End Get
        End Property
    End Class

    Partial Class BillingAccountOrgAssoc
        Public ReadOnly Property FnBillingAccountGuid As String
            Get
                Return Fn(Fields.BillingAccountGUID, True)
            End Get
        End Property

        Public ReadOnly Property FnOrgDataGuid As String
            Get
                Return Fn(Fields.OrganizationGUID, True)
            End Get
        End Property
    End Class

    Partial Class OrgData
        Public ReadOnly Property FnGUID As String
            Get
                Return Fn(Fields.GUID, True)
            End Get
        End Property

        ''' <summary>The organization's name.</summary>
        Public ReadOnly Property FnOrganization As String
            Get
                Return Fn(Fields.Organization_Name)
            End Get
        End Property

        ''' <summary>The organization's unit code.</summary>
        Public ReadOnly Property FnOperatingUnit As String
            Get
                Return Fn(Fields.Code)
            End Get
        End Property
    End Class

    Partial Class View
        Partial Class BillingAccountStatusByMostRecentDateApplied
            ''' <summary>The object (billing account) the most recent status applies to.</summary>
            Public ReadOnly Property FnByDateAppliedObjectGuid As String
                Get
                    Return Fn(Fields.GUID, True)
                End Get
            End Property

            ''' <summary>The status most recently applied.</summary>
            Public ReadOnly Property FnAttributeData As String
                Get
                    Return Fn(Fields.Status, True)
                End Get
            End Property
        End Class
    End Class
End Namespace
