' The Fields / AdditionalFields enums that the classes of ConfiguredSetDevice.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class ConfiguredSetDevice
            Public Enum Fields
                NumberPlanListingGUID
                GUID
                SiteGUID
                SwitchGUID
                PortGUID
                OrganizationGUID
                SubscriberGUID
                SetTemplateGUID
                SetTypeGUID
                FeatureKeyMapGUID
                Primary_Number_Button
                Set_Name_In_Switch
                ClassOfServiceGUID
                ClassOfRestrictionGUID
                FlexiblySequencedWOPR
                ' Columns of SetMain (all selected by GetFields) and the directory line's GUID, named by the client's set management.
                LastScript
                PhoneNumber1
                PhoneNumber3
                PhoneNumber4
                LeaderEWSD_ControllerNumber
                MemberEWSD_ControllerNumber
                CxgrpLicence
                RaxLicence
                PendingScripts
                DirectoryLineGUID
                ' SetMain's analog port attributes, named by the client's LastAnalogAppearanceManager.
                StartTn
                SetSpanId
                Platform
                Tn
                ' The set's billed assignment (BilledAssignmentSetMainAssoc), named by 018 ConfiguredSetDevice's work-order component insert.
                BilledAssgn_GUID
            End Enum
        End Class
    End Class
End Namespace
