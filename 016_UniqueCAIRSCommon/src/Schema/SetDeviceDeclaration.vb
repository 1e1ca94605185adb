' Shared declarations for set-device tables: the install status a device can hold, plus text and
' name suffixes that tell Proposed tables from Current tables. Proposed tables hold all changes,
' including ones not yet sent to a switch; Current tables hold what the system believes the switch
' has. An abstract base names the fields common to set features.
Imports Unique.Utilities

Namespace Schema
#Region "Master Data"
Friend Class SetDeviceDeclaration

    ''' <summary>
    ''' Backed by Byte, so stored values are 0 to 2.
    ''' </summary>
    Public Enum SwitchInstallStatus As Byte
        Installed = 0
        Pending_Add = 1
        Pending_Delete = 2
    End Enum

    Public Const DescriptionForProposedTables As String = "Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
    Public Const DescriptionForCurrentTables As String = "Includes any changes that the system believes are currently assigned in the switch.  Changes made directly in the switch will not be reflected in this table until after a sync has been run that includes those changes.  If a record has not yet been added to the switch, then it will not exist in this table."

    Public Const TableNameProposedSuffix As String = "Proposed"
    Public Const TableNameCurrentSuffix As String = "Current"

End Class
#End Region

#Region "Core Set REQ GUID"
Public MustInherit Class SetFeatureBase

    Public Enum CommonFields
        GUID
        SwitchFeatureCodeGUID
        Switch_Feature_Text
        Switch_Install_Status

    End Enum

    ''' <summary>
    ''' Each derived set feature table must build its own version-stamp field.
    ''' </summary>
    Protected MustOverride Function CreateVersionStampField() As DBField

End Class


#End Region

End Namespace
