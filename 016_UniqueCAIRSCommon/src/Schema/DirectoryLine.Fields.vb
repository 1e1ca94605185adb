' The Fields / AdditionalFields enums that the classes of DirectoryLine.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class DirectoryLine
        Public Enum Fields
            NumberPlanListingGUID
            SetButtonGUID
            GUID
            PrimaryDirectoryLineListingGUID
            DirLinePropsGUID
            Trouble_Priority
            Yearly_Audit_Date
            Install_Date
            Personnel
            Job_Description
            Office_Symbol
            Contact_Phone_Number
            Key_Word
            Public_Display_Name
            Private_Display_Name
            Long_Display_Name
            Publishing
            Alt_Number
            Directory_Misc_1
            Directory_Misc_2
            Directory_Misc_3
            Directory_Misc_4
            Directory_Misc_5
            Directory_Misc_6
            Directory_Misc_7
            Directory_Misc_8
            Directory_Misc_9
            Directory_Misc_10
            Call_Appearance_Number
            Active_Or_Suspended
            DirectoryLineDN
            DirectoryName
            DirectoryNumber
            GroupNumberCalculated
            GroupSetGUID
            HideNumberFromCallerID
            LineDefinitionGUID
            PilotNumber_DirectoryNumber_GUID
            ProvisionGUID
            SetDevice_GUID
            SetDirLineGUID
            SetNumberCalculated
            SwitchNumber
            ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
            MultiServiceClassOfService
            BaseChannel
            SetTypeID
            CalledParty
            MboxNumber
            EmployeeName
            AlternateName
            Description
            AddlInfo
            DirectoryLine_Type
            DirectoryLine_Box
            DeviceName
            SetPort
            SetPort_Ip
            Extension_Suffix
            TelephoneNumber_Prefix
            BriStation
            ISDN_SPID1
            ISDN_OutgoingSpid1Ldn
            ISDN_IncomingSpid1Ldn
            ISDN_Spid2
            ISDN_OutgoingSpid2Ldn
            ISDN_IncomingSpid2Ldn
            ISDN_Tei
            CallCenterReasonCode
            GUID_Differences
            NumberType
            AutomaticCallDistribution
            DirectoryNumberSuffix
            DirectoryLabel
            LastDate
            LastWho
            ClassOfService
            LCO
            Category20
            Category21
            InterceptGroup
            StatusType
            StatusRange
            StatusText
            AdditionalNumber
            RangeBlock
            RangeDevice
            ILAPort
            RingPattern
            CreateDate
            CreateWho
            SortKey
            DirectoryLineGUIDV2
            CallForwardAllNumber
            CallForwardBusyNumber
            CallForwardNoAnswerNumber
            VoiceMailNumber
            NameKey
            NetworkDirectoryNumber
            PDAServiceTypeKey
            PDAProviderTypeKey
            AssignmentStatusKey
            BilledName
            ToneRingingPattern
            RingPatternName
            UnicodeDisplay
            SpecialComments
            DirectoryLineTransSwitchGUID
        End Enum

        ''' <summary>
        ''' How a line appears on its sets, shown in the Appearance_Type column of the line lists (the
        ''' names are displayed with underscores turned into spaces).
        ''' </summary>
        Public Enum AppearanceType
            Single_Call
            Multiple_Call_Appearance
            Secondary_Appearance
            None
            Primary
            Unknown
        End Enum
    End Class
End Namespace
