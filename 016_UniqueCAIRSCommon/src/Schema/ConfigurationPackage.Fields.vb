' The Fields / AdditionalFields enums (and the PackageType, PackageAction and SubscriberType enums, with the DTO's values) that the classes of ConfigurationPackage.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class ConfigurationPackage
        Public Enum Fields
            GUID
            Package_Name
            Package_Type
            Package_Action
            PackageCategoryGUID
            WorkFlowGUID
            Is_Private
            Limit_By_Site
            Limit_By_Organization
            Limit_By_Subscriber_Type
            Requires_Resource_Approval
            Require_File_Attachment
            File_Attachment_Note
            Description
            SortOrder
        End Enum

        ''' <summary>
        ''' The kind of package, stored in Package_Type; the values of Unique.DTO.Table.ConfigurationPackage.PackageType.
        ''' </summary>
        Public Enum PackageType As Byte
            Set_Device = 0
            Circuit = 1
            Authorization_Code = 2
            Cell_Phone = 3
            General_Task = 4
            None = 5
        End Enum
        ''' <summary>
        ''' What a package does to a service, stored in Package_Action; the values of Unique.DTO.Table.ConfigurationPackage.PackageAction.
        ''' </summary>
        Public Enum PackageAction As Byte
            New_Service = 0
            Change_Existing_Service = 1
            Disconnect_Service = 2
        End Enum

        ''' <summary>
        ''' The subscriber type a package is limited to; the values of Unique.DTO.Table.ConfigurationPackage.SubscriberType.
        ''' </summary>
        Public Enum SubscriberType As Byte
            Official = 0
            Unofficial = 1
        End Enum
    End Class
End Namespace
