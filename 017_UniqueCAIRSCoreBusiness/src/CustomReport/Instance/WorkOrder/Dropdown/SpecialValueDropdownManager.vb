' Builds the list of special field choices for a cell according to its data category. The build
' step adds the base rows. When a category is set, it picks the matching nested enum and adds its
' members, sends report information to a dedicated method, and adds nothing more for table data or
' work flow custom field data. The nested enums hold the field names per category, and some
' categories share one enum, such as the five connectivity kinds. An unrecognised category value
' stops the build with an exception.
Namespace CustomReport.Instance.WorkOrder.Dropdown
Public Class SpecialValueDropdownManager

    Inherits Common.Schema.CustomReportTemplateCell.DropdownSpecialDataValueBase

    'Constructors
    Friend Sub New()
    End Sub

    'Methods
    Protected Overrides Sub BuildCustomDropdown_AddData()
        MyBase.BuildCustomDropdown_AddData()

        ' With no category, as when DropdownManager has no selected cell, only the base rows
        ' remain.
        If DataCategory.HasValue = True Then
            Select Case DataCategory.Value
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.ORDER_INFORMATION
                    ' Every enum passed in this Select has None as member 0, the same value as the
                    ' CByte(0) given as the second argument.
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialOrderFields), CByte(0))
                ' All five connectivity variants share one field list, so a field added to that
                ' enum appears for each of them.
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.CONNECTIVITY, _
                     Common.Schema.CustomReportTemplateCell.DataCategoryValues.SET_CONNECTIVITY, _
                     Common.Schema.CustomReportTemplateCell.DataCategoryValues.CIRCUIT_CONNECTIVITY, _
                     Common.Schema.CustomReportTemplateCell.DataCategoryValues.CISCO_CONNECTIVITY, _
                     Common.Schema.CustomReportTemplateCell.DataCategoryValues.AS5300_CONNECTIVITY
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialConnectivityFields), CByte(0))
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.EQUIPMENT_AND_SERVICES, _
                     Common.Schema.CustomReportTemplateCell.DataCategoryValues.DYNAMIC_EQUIPMENT_AND_SERVICES
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialEquipmentAndServiceFields), CByte(0))
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.ACCOUNT_MANAGEMENT
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialAccountManagementFields), CByte(0))
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.CUSTOMER_ACCOUNTING
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialCustomerAccountingFields), CByte(0))
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.SET_MANAGEMENT_COMPONENT
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialSetManagementComponentFields), CByte(0))
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.CIRCUIT_COMPONENT
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialCircuitComponentFields), CByte(0))
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.SEGMENT_COMPONENT
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialSegmentComponentFields), CByte(0))
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.CELL_PHONE_COMPONENT
                    ' Cell phone components draw on SpecialNonSwitchNumberComponentFields, the one
                    ' enum here whose name does not follow its category.
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialNonSwitchNumberComponentFields), CByte(0))
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.HARDWARE_COMPONENT
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialHardwareComponentFields), CByte(0))
                ' Table data and work flow custom field data are listed explicitly so they get no
                ' special rows instead of falling into Case Else.
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.TABLE_DATA
                    '`> No special fields
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.WORK_FLOW_CUSTOM_FIELD_DATA
                    '`> No special fields
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.REPORT_INFORMATION
                    BuildCustomDropdown_AddReportInformationFields()
                Case Common.Schema.CustomReportTemplateCell.DataCategoryValues.NOTES
                    BuildCustomDropdown_AddEnumValues(GetType(SpecialNoteFields), CByte(0))
                Case Else
                    ' A category value with no Case here, including one newly added to
                    ' DataCategoryValues, throws ArgumentOutOfRangeException with the value's text
                    ' as both parameter name and part of the message, so a new category needs its
                    ' own Case.
                    Throw New ArgumentOutOfRangeException(DataCategory.Value.ToString, String.Format("Invalid custom report template data category value: {0}", DataCategory.Value.ToString))
            End Select
        End If

    End Sub

    'Enums
    Public Enum SpecialAccountManagementFields As Byte
        ''' <summary>
        ''' Members without an explicit value number on from the one before, starting at None = 0,
        ''' so inserting a member in the middle shifts every later value; here Billing_End_Date is
        ''' 7.
        ''' </summary>
        None
        Charge_Type
        Site
        Subscriber
        Organization
        Account
        Billing_Start_Date
        Billing_End_Date
    End Enum

    Public Enum SpecialCircuitComponentFields As Byte
        None
        Circuit_Type
        Site
        Organization
        Subscriber
        TCO
        ''' <summary>
        ''' Set to 7 while TCO is 5, so 6 stays unused, and a member inserted after TCO would take
        ''' 6.
        ''' </summary>
        Alternate_Circuit_Name = 7
    End Enum

    ''' <summary>
    ''' Shared by the five connectivity categories; values run from 0 to 23, ending with
    ''' Connectivity_Misc_3.
    ''' </summary>
    Public Enum SpecialConnectivityFields As Byte
        None
        Assigned_Site
        Assigned_Building
        Floor
        Room
        Jack
        Cross_Site
        Cross_Building
        Cross_Terminal
        Cross_Cable
        Cross_Path
        In_Binding_Post
        In_Frame
        In_Row
        In_Block
        In_Pin
        Out_Binding_Post
        Out_Frame
        Out_Row
        Out_Block
        Out_Pin
        Connectivity_Misc_1
        Connectivity_Misc_2
        Connectivity_Misc_3
    End Enum

    Public Enum SpecialCustomerAccountingFields As Byte
        None
        Site
        Subscriber
        Organization
        Customer_Code
        Billing_Start_Date
        Billing_End_Date
    End Enum

    ''' <summary>
    ''' Shared by the equipment and services and the dynamic equipment and services categories;
    ''' values run from 0 to 17, ending with Part_Number.
    ''' </summary>
    Public Enum SpecialEquipmentAndServiceFields As Byte
        None
        Type
        Equipment_Or_Service_Name
        Quantity
        Total_One_Time_Cost
        Total_Recurring_Cost
        One_Time_Cost_Per_Item
        Recurring_Cost_Per_Item
        Location
        Related_Work_Order_Number
        Related_Configured_Item_Name
        Related_Configured_Item_Type
        Serial_Number
        Install_Date
        Delete_Date
        Notes
        Part_Name
        Part_Number
    End Enum

    Public Enum SpecialHardwareComponentFields As Byte
        None
        Hardware_Type
        Vendor_Name
        Organization_Name
        Site
    End Enum

    Public Enum SpecialNonSwitchNumberComponentFields As Byte
        None
        Phone_Type
        Site
        Organization
        Subscriber
        ''' <summary>
        ''' Vendor is pinned to 6 while Subscriber is 4, leaving 5 unused in this list.
        ''' </summary>
        Vendor = 6
    End Enum

    Public Enum SpecialNoteFields As Byte
        None
        Subject
        Note_Text
        Category
        Created_By
        Creation_Date
    End Enum

    ''' <summary>
    ''' Used only for the order information category; values run from 0 to 12, ending with
    ''' Work_Order_Category.
    ''' </summary>
    Public Enum SpecialOrderFields As Byte
        None
        Site
        Organization
        Account_Number
        Customer_Code
        Created_By_User
        Building
        [Switch]
        Subscriber_First_Name
        Subscriber_Last_Name
        Subscriber_Email_Address
        TCO
        Work_Order_Category
    End Enum

    Public Enum SpecialSegmentComponentFields As Byte
        None
        Organization
        Subscriber
        TCO
    End Enum

    Public Enum SpecialSetManagementComponentFields As Byte
        None
        Site
        [Switch]
        Organization
        Set_Type
        Port
        Primary_Directory_Number
        Job_Description
        Personnel
        Class_of_Service
        Class_of_Restriction
    End Enum

End Class
End Namespace
