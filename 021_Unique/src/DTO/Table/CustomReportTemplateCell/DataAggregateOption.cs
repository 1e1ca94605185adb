using System;

namespace Unique.DTO.Table.CustomReportTemplateCell
{
	[Serializable]
	public enum DataAggregateOption : byte
	{
		/// <summary>
		/// None is 0. For example, values 2, 4 and 9 give Count 3, Sum 15, Average 5, Minimum 2 and
		/// Maximum 9.
		/// </summary>
		None = 0,
		/// <summary>Group the records on this field</summary>
		Group_By = 1,
		/// <summary>Count the number of records witb this value</summary>
		Count = 2,
		/// <summary>Total up all the values in this field</summary>
		Sum = 3,
		/// <summary>Average the values Sum / count</summary>
		Average = 4,
		/// <summary>Find the lowest value in this grouping</summary>
		Minimum = 5,
		/// <summary>Find the highest value in this grouping</summary>
		Maximum = 6,
		/// <summary>Combine all the values in this cell delimited by ', '</summary>
		Combine_In_Cell = 7
	}
}
