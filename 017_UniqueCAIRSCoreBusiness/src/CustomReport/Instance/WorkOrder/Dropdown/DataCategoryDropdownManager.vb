' Supplies the data category choices for work order custom report template cells. The KeyValueList
' enum maps each choice name onto the shared DataCategoryValues constants. The build step adds
' enum rows after whatever the base class adds, passing three members by name along with the enum
' type. Work order custom fields are switched on through the overridden flag.
Namespace CustomReport.Instance.WorkOrder.Dropdown
Public Class DataCategoryDropdownManager

    Inherits Common.Schema.CustomReportTemplateCell.DropdownDataCategoryBase

    'Constructors
    Friend Sub New()
    End Sub

    'Methods
    Protected Overrides Sub BuildCustomDropdown_AddData()
        ' Calling the base first keeps its rows ahead of the enum rows added next.
        MyBase.BuildCustomDropdown_AddData()
        BuildCustomDropdown_AddEnumValues(GetType(KeyValueList), DataCategoryDropdownManager.KeyValueList.Table_Data, DataCategoryDropdownManager.KeyValueList.Work_Flow_Custom_Field_Data, DataCategoryDropdownManager.KeyValueList.Report_Information)
    End Sub

    'Properties
    Protected Overrides ReadOnly Property IncludeWorkOrderCustomFields() As Boolean
        Get
            ' Returning True turns on work order custom fields for this category list, which
            ' matches the Work_Flow_Custom_Field_Data member below.
            Return True
        End Get
    End Property

    'Enums
    Public Enum KeyValueList As Byte
        ''' <summary>
        ''' Each member takes its value from the shared DataCategoryValues constant, so these
        ''' numbers equal the category values SpecialValueDropdownManager switches on; because the
        ''' enum is Byte, every constant must fit 0 to 255 or compilation fails.
        ''' </summary>
        Table_Data = Common.Schema.CustomReportTemplateCell.DataCategoryValues.TABLE_DATA
        Order_Information = Common.Schema.CustomReportTemplateCell.DataCategoryValues.ORDER_INFORMATION
        Connectivity = Common.Schema.CustomReportTemplateCell.DataCategoryValues.CONNECTIVITY
        Equipment_And_Services = Common.Schema.CustomReportTemplateCell.DataCategoryValues.EQUIPMENT_AND_SERVICES
        Set_Management_Component = Common.Schema.CustomReportTemplateCell.DataCategoryValues.SET_MANAGEMENT_COMPONENT
        Circuit_Component = Common.Schema.CustomReportTemplateCell.DataCategoryValues.CIRCUIT_COMPONENT
        Segment_Component = Common.Schema.CustomReportTemplateCell.DataCategoryValues.SEGMENT_COMPONENT
        Cell_Phone_Component = Common.Schema.CustomReportTemplateCell.DataCategoryValues.CELL_PHONE_COMPONENT
        Account_Management = Common.Schema.CustomReportTemplateCell.DataCategoryValues.ACCOUNT_MANAGEMENT
        Notes = Common.Schema.CustomReportTemplateCell.DataCategoryValues.NOTES
        Set_Connectivity = Common.Schema.CustomReportTemplateCell.DataCategoryValues.SET_CONNECTIVITY
        Circuit_Connectivity = Common.Schema.CustomReportTemplateCell.DataCategoryValues.CIRCUIT_CONNECTIVITY
        Cisco_Connectivity = Common.Schema.CustomReportTemplateCell.DataCategoryValues.CISCO_CONNECTIVITY
        AS5300_Connectivity = Common.Schema.CustomReportTemplateCell.DataCategoryValues.AS5300_CONNECTIVITY
        Hardware_Component = Common.Schema.CustomReportTemplateCell.DataCategoryValues.HARDWARE_COMPONENT
        Customer_Accounting = Common.Schema.CustomReportTemplateCell.DataCategoryValues.CUSTOMER_ACCOUNTING
        Dynamic_Equipment_And_Services = Common.Schema.CustomReportTemplateCell.DataCategoryValues.DYNAMIC_EQUIPMENT_AND_SERVICES
        Report_Information = Common.Schema.CustomReportTemplateCell.DataCategoryValues.REPORT_INFORMATION
        Work_Flow_Custom_Field_Data = Common.Schema.CustomReportTemplateCell.DataCategoryValues.WORK_FLOW_CUSTOM_FIELD_DATA
    End Enum

End Class
End Namespace
