Imports Unique.DTO.Table

Namespace Schema
''' <summary>
''' Holds the set-management UI layout keys and the ConfigurationType enum. It defines no table
''' fields of its own.
''' </summary>
Public Class SetManagementDerived
    'This will hold various UI related schema information for such things as
    'displaying a properties grid for setRms and setExpansions (like
    'DeviceProperties)
    '---------------------------------------------------------------------------

    ''<summary>
    ''manage data and UI for setDevice record property layouts
    ''</summary>
    ''<remarks></remarks>
    Public Class DeviceProperties
        'These constants take values based on the type of Display Root that is needed.
        'There are several Types of properties (ie. Line, Pool, etc. that are displayed
        'in the CAIRS.net system. Rather than store every version of these values in the Settings
        'table, the information is stored in the vl_PermNameKeyValue table. These values are read and
        'stored in the Setting table at start-up. The format of these key-ValueNames values
        'is slightly different for each version of properties.
        Public Const TblName As String = "DeviceProperties"

        ''<summary>
        ''TreeNodeKey under which the ConfiguredSets nodes (ie. Line, Platform Equipment,
        ''RCF, etc. tree nodes reside.
        ''</summary>
        ''<remarks></remarks>
        Public Const DisplayRootName As String = "DisplayDeviceProperties"

        ''' <summary>
        ''' Builds the settings key for a device property layout. A configured set leaves out the
        ''' configuration part. For example, switch type 2 and category 5 give
        ''' "DisplayDeviceProperties_2_5". MultiLineHuntPrimary adds "_1", giving
        ''' "DisplayDeviceProperties_2_5_1".
        ''' </summary>
        Public Function DisplayKeyName(switchType As DTO.Table.Switch.SwitchType, setType As SetType.CategoryType, configType As ConfigurationType) As String
            Dim valueKey As String

            If configType = ConfigurationType.ConfiguredSet Then
                valueKey = DisplayRootName & "_" & CInt(switchType) & "_" & CInt(setType)
            Else
                valueKey = DisplayRootName & "_" & CInt(switchType) & "_" & CInt(setType) & "_" & CInt(configType)
            End If

            Return valueKey
        End Function

    End Class


    ''<summary>
    ''manage data and UI for setDevice record Button layouts
    ''</summary>
    ''<remarks></remarks>
    Public Class ButtonProperties
        'These constants take values based on the type of Display Root that is needed.
        'There are several Types of properties (ie. Line, Pool Etc. that are displayed
        'in the CAIRS.net system. Rather than store every version of these values in the Settings
        'table, the information is stored in the vl_PermNameKeyValue table. These values are read and
        'stored in the Setting table at start-up. The format of these key-ValueNames values
        'is slightly different for each version of properties, but will share a basic
        'format.


        Public Const TblName As String = "ButtonProperties"

        ''<summary>
        ''TreeNodeKey under which the ConfiguredSets nodes (ie. Line, Platform Equipment,
        ''RCF, etc. tree nodes reside.
        ''</summary>
        ''<remarks></remarks>
        Public Const DisplayRootName As String = "DisplayButtonProperties"

        ''' <summary>
        ''' Uses the same key scheme as DeviceProperties.DisplayKeyName but with the
        ''' DisplayButtonProperties root, so button and device layouts never share a key.
        ''' </summary>
        Public Function DisplayKeyName(switchType As DTO.Table.Switch.SwitchType, setType As SetType.CategoryType, configType As ConfigurationType) As String
            Dim valueKey As String

            If configType = ConfigurationType.ConfiguredSet Then
                valueKey = DisplayRootName & "_" & CInt(switchType) & "_" & CInt(setType)
            Else
                valueKey = DisplayRootName & "_" & CInt(switchType) & "_" & CInt(setType) & "_" & CInt(configType)
            End If

            Return valueKey
        End Function
    End Class

    ''<summary>
    ''manage setManagmnet Import data for display
    ''</summary>
    ''<remarks></remarks>
    Public Class ImportTable
        'These constants take values based on the type of Display Root that is needed.

        Public Const TblName As String = "ImportTable"

    End Class

    ''' <summary>
    ''' These numbers become part of the display keys, and only ConfiguredSet (0) is left out of the
    ''' key. Renumbering a member changes the key names that are looked up.
    ''' </summary>
    Public Enum ConfigurationType
        ConfiguredSet = 0&
        MultiLineHuntPrimary = 1&
        MultiLineHuntMember = 2&
        SpeedDialGroup = 3&
        AnalogEquipmentLine = 4&

    End Enum
End Class
End Namespace
