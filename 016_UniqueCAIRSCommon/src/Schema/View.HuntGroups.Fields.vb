' The Fields / AdditionalFields enums that the classes of View.HuntGroups.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class OfficeHuntGroupMemberView
            Public Enum Fields
                NumberDirectoryLineGUID
                ForwardNumberDirectoryLineGUID
                Number
                Forward_Number
                GUID
                OfficeHuntGroupGUID
                Position
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SwitchHuntGroupMemberView
            Public Enum Fields
                DirectoryLineGUID
                Hunt_Group_Member
                GUID
                DirectoryHuntGroupGUID
                Position
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SwitchHuntGroupView
            Public Enum Fields
                DirectoryLineGUID
                Hunt_Group_Member
                GUID
                SwitchGUID
                NumberPlanListingGUID
            End Enum
        End Class
    End Class
End Namespace
