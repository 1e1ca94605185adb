/*
 * Holds compile-time string constants. SchemaDef names the CALTETIXConfigFileDataEntry table and
 * its sixteen columns, and CustomDataSourceConstants holds three fixed labels. Because these are
 * const, their values are copied into referencing code when it is compiled, so other assemblies
 * see a changed value only after they are rebuilt.
 */
namespace Unique.DTO.Table.CALTETIXConfigFileDataEntry
{
	using System;

    using Unique.Utilities;
    using static Unique.Utilities.Extensions;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;

    using Unique.Lib.NPoco;

    using Unique.CoreBase.DTO;

	#region SchemaDef

	public class SchemaDef
	{
		public const string TableOrViewName = "CALTETIXConfigFileDataEntry";
		public const string FdGUID = "GUID";
		public const string FdCALTETIXConfigFileGUID = "CALTETIXConfigFileGUID";
		public const string FdPosition = "Position";
		public const string FdKeyType = "Key_Type";
		public const string FdElement = "Element";
		public const string FdAttribute = "Attribute";
		public const string FdValueText = "Value_Text";
		public const string FdComparisonNoMatchValueText = "Comparison_No_Match_Value_Text";
		public const string FdValueDataSource = "Value_Data_Source";
		public const string FdKeyDataSource = "Key_Data_Source";
		public const string FdComparisonIncludeOption = "Comparison_Include_Option";
		public const string FdComparisonDataSource = "Comparison_Data_Source";
		public const string FdComparisonValue = "Comparison_Value";
		public const string FdComparisonSearchType = "Comparison_Search_Type";
		public const string FdGroupwithNextEntry = "Group_with_Next_Entry";
		public const string FdSyncfromFiletocairssystem = "Sync_from_File_to_cairs_system";
	}
	#endregion // SchemaDef

	#region CustomDataSourceConstants

	public class CustomDataSourceConstants
	{
		/// <summary>
		/// The labels are exact, case-sensitive strings. DateAndTime's value is "Date and Time"
		/// with spaces, not the member name.
		/// </summary>
		public const string Date = "Date";
		public const string Time = "Time";
		public const string DateAndTime = "Date and Time";
    }
	#endregion // CustomDataSourceConstants
}
