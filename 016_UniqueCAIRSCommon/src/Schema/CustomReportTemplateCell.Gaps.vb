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
