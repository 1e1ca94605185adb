Namespace Schema

	Partial Public Class CustomReportTemplateCell

		''' <summary>
		''' Where a cell's data goes beside its text, stored in Data_Position; the values of
		''' Unique.DTO.Table.CustomReportTemplateCell.DataPosition.
		''' </summary>
		Public Enum DataPosition As Byte
			After_Text = 0
			Before_Text = 1
		End Enum

		''' <summary>
		''' How the records of a cell are aggregated, stored in Data_Aggregate_Option; the values of
		''' Unique.DTO.Table.CustomReportTemplateCell.DataAggregateOption.
		''' </summary>
		Public Enum DataAggregateOption As Byte
			None = 0
			Group_By = 1
			Count = 2
			Sum = 3
			Average = 4
			Minimum = 5
			Maximum = 6
			Combine_In_Cell = 7
		End Enum

		''' <summary>
		''' How a template is filled with records (CustomReportTemplateMain.Top_Level_Data_Fill_Behavior);
		''' the values of Unique.DTO.Table.CustomReportTemplateCell.DataFillBehavior.
		''' </summary>
		Public Enum DataFillBehavior As Byte
			Automatically_Determined = 0
			Duplicate_Entire_Report = 1
			New_Row_Per_Record = 2
		End Enum

		''' <summary>
		''' The report information a cell of Data_Category 254 shows, stored in Special_Data_Value; the
		''' values ReportRowGroup.GetDataIfAvailable_GetReportMetadata (017) reads.
		''' </summary>
		Public Enum SpecialReportInformationFields As Byte
			None = 0
			Page_Number = 1
			Report_Date = 2
			Report_Time = 3
			Report_Date_And_Time = 4
		End Enum

		''' <summary>
		''' The categories a cell's data can come from, stored in Data_Category. 0 (data of the
		''' related table and field), 254 (report information) and 255 (work order custom fields)
		''' are the keys DropdownDataCategoryBase offers and ReportRowGroup (017) reads; the
		''' special categories between them are numbered from 1 in the order the work order
		''' dropdown (017 DataCategoryDropdownManager) lists them.
		''' </summary>
		Public NotInheritable Class DataCategoryValues
			Public Const TABLE_DATA As Byte = 0
			Public Const ORDER_INFORMATION As Byte = 1
			Public Const CONNECTIVITY As Byte = 2
			Public Const EQUIPMENT_AND_SERVICES As Byte = 3
			Public Const SET_MANAGEMENT_COMPONENT As Byte = 4
			Public Const CIRCUIT_COMPONENT As Byte = 5
			Public Const SEGMENT_COMPONENT As Byte = 6
			Public Const CELL_PHONE_COMPONENT As Byte = 7
			Public Const ACCOUNT_MANAGEMENT As Byte = 8
			Public Const NOTES As Byte = 9
			Public Const SET_CONNECTIVITY As Byte = 10
			Public Const CIRCUIT_CONNECTIVITY As Byte = 11
			Public Const CISCO_CONNECTIVITY As Byte = 12
			Public Const AS5300_CONNECTIVITY As Byte = 13
			Public Const HARDWARE_COMPONENT As Byte = 14
			Public Const CUSTOMER_ACCOUNTING As Byte = 15
			Public Const DYNAMIC_EQUIPMENT_AND_SERVICES As Byte = 16
			Public Const REPORT_INFORMATION As Byte = 254
			Public Const WORK_FLOW_CUSTOM_FIELD_DATA As Byte = 255
		End Class

		Partial Public MustInherit Class DropdownDataCellField(Of ValueKeyDataType)
			Protected m_schDropdown As Utility.DropdownTableStandard
			Protected m_dtDropdown As DataTable
		End Class

		Partial Public Class DropdownDataCategoryBase
			Private m_systemID As CustomReportTemplateMain.SystemID?
		End Class

		Partial Public Class DropdownSpecialDataValueBase
			Private m_systemID As CustomReportTemplateMain.SystemID?
			Private m_dataCategory As Byte?
		End Class

		Partial Public Class DropdownRelatedFieldDataBase
			Private m_relatedTableData As String
		End Class

	End Class

End Namespace
