' A class to reference the menue items in a centralized location.

Public Class MenuKey
    ''' <summary>
    ''' Each value is compared as plain text, so spelling, case and spaces must match wherever the
    ''' key is used.
    ''' </summary>
    Public Const Root As String = "cairs"

    Public Class Facilities

        ''' <summary>
        ''' The member Building holds the plural text "Buildings".
        ''' </summary>
        Public Const Building As String = "Buildings"
        Public Const Connections As String = "Connections"
        ''' <summary>
        ''' "NetworkDevices" here and "NetworkDevice" under ConfiguredItems are distinct keys.
        ''' </summary>
        Public Const NetworkDevices As String = "NetworkDevices"
        Public Const Sites As String = "Sites"

    End Class

    ''' <summary>
    ''' These values contain spaces, such as "Official Accounts", so they differ from their member
    ''' names.
    ''' </summary>
    Public Class Accounting

        Public Const OfficialAccounts As String = "Official Accounts"
        Public Const UnofficialAccounts As String = "Unofficial Accounts"
        Public Const CallDetail As String = "Call Detail"
        Public Const CallCharges As String = "Call Charges"

    End Class

    Public Class EquipmentAndServices

        Public Const Equipment As String = "Equipment"
        Public Const Services As String = "Services"

    End Class

    ''' <summary>
    ''' This class mixes spaced values such as "Cell Phone" with unspaced ones such as
    ''' "NetworkDevice", so a value cannot be assumed from its member name.
    ''' </summary>
    Public Class ConfiguredItems

        Public Const ConfiguredSets As String = "Configured Sets" ' add for official accounts tree to suppress the configured sets section
        Public Const AuthorizationCodes As String = "Authorization Codes"
        Public Const Circuits As String = "Circuits"
        Public Const CellPhone As String = "Cell Phone"
        Public Const CiscoPhones As String = "Cisco Phones"
        Public Const AS5300Phones As String = "AS5300 Phones"
        Public Const NetworkDevice As String = "NetworkDevice"

        ''' <summary>
        ''' Referenced as MenuKey.ConfiguredItems.CALTETIX.*. Every value carries the CALTETIX prefix and has
        ''' no spaces.
        ''' </summary>
        Public Class CALTETIX
            Public Const CALTETIXDevice As String = "CALTETIXDevice"
            Public Const CALTETIXStation As String = "CALTETIXStation"
            Public Const CALTETIXProfile As String = "CALTETIXProfile"
            Public Const CALTETIXEmergencyGroup As String = "CALTETIXEmergencyGroup"
            Public Const CALTETIXPickupGroup As String = "CALTETIXPickupGroup"
            Public Const CALTETIXTelephonyArea As String = "CALTETIXTelephonyArea"
            Public Const CALTETIXAddress As String = "CALTETIXAddress"
            Public Const CALTETIXZone As String = "CALTETIXZone"
            Public Const CALTETIXLan As String = "CALTETIXLan"
            Public Const CALTETIXUser As String = "CALTETIXUser"
            Public Const CALTETIXConfigFile As String = "CALTETIXConfigFile"

        End Class
    End Class

    ''' <summary>
    ''' Each value here matches its member name exactly.
    ''' </summary>
    Public Class DirectoryOrganization

        Public Const Organizations As String = "Organizations"
        Public Const PhoneBook As String = "PhoneBook"
        Public Const DSNDirectory As String = "DSNDirectory"

    End Class

    ''' <summary>
    ''' Orders and Troubles each have a general key plus All, MyWorkCenter, My, Held and History
    ''' variants. GeneralOrders is the only value in this class with a space.
    ''' </summary>
    Public Class OrdersAndTroubles

        Public Const Orders As String = "Orders"
        Public Const Troubles As String = "Troubles"

        Public Const GeneralOrders As String = "General Orders"
        Public Const AllOrders As String = "AllOrders"
        ''' <summary>
        ''' The member MyWorkCenterOrder holds the plural text "MyWorkCenterOrders", so searching by
        ''' value finds it under a different name.
        ''' </summary>
        Public Const MyWorkCenterOrder As String = "MyWorkCenterOrders"
        Public Const MyOrders As String = "MyOrders"
        Public Const HeldOrders As String = "HeldOrders"
        Public Const OrderHistory As String = "OrderHistory"

        Public Const AllTroubles As String = "AllTroubles"
        Public Const MyWorkCenterTroubles As String = "MyWorkCenterTroubles"
        Public Const MyTroubles As String = "MyTroubles"
        Public Const HeldTroubles As String = "HeldTroubles"
        Public Const TroubleHistory As String = "TroubleHistory"

        ''' <summary>
        ''' These keys follow the same My prefix pattern as MyOrders and MyTroubles but are separate
        ''' strings.
        ''' </summary>
        Public Const MyCreatedOrders As String = "MyCreatedOrders"
        Public Const MyCreatedTroubles As String = "MyCreatedTroubles"

        Public Const GeneralTask As String = "GeneralTask"

    End Class

    Public Class Subscribers

        ''' <summary>
        ''' The member Subscriber holds the plural text "Subscribers"; the other values here contain
        ''' spaces.
        ''' </summary>
        Public Const Subscriber As String = "Subscribers"
        Public Const TelephoneControlOfficerGroup As String = "Telephone Control Officer Group"
        Public Const ResourceManagerGroup As String = "Resource Manager Group"
        Public Const SupervisingManagers As String = "Supervising Managers"

    End Class

    ''' <summary>
    ''' Keys are nested one level deeper, under Security and SystemSettings, so references read
    ''' MenuKey.SystemAdmin.Security.Users.
    ''' </summary>
    Public Class SystemAdmin

        Public Class Security
            Public Const Users As String = "Users"
            Public Const Profiles As String = "Profiles"
        End Class

        Public Class SystemSettings
            ' These are namespaces under the System settings item.
            Public Const Settings As String = "Settings"
        End Class


    End Class

    Public Class Switches

        ''' <summary>
        ''' The constant shares its name with its enclosing class, so it is referenced as
        ''' MenuKey.Switches.Switches.
        ''' </summary>
        Public Const Switches As String = "Switches"

    End Class

    Public Class AutoGen05_15_19


    End Class


End Class
