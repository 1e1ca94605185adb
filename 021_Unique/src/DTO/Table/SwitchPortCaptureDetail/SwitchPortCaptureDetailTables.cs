/*
 * Supplies the column names of the SwitchPortCaptureDetail table in two forms. SchemaDef holds
 * them as compile-time constants, which can be used in attributes and switch labels. SchemaName
 * returns them from instance methods that can put the table name in front. Nothing links the two
 * classes, so a renamed column must be changed in both.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SwitchPortCaptureDetail
{
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchPortCaptureDetail";
		public const string FdGUID = "GUID";
		public const string FdSwitchPortCaptureMainGUID = "SwitchPortCaptureMainGUID";
		public const string FdPortName = "Port_Name";
		public const string FdCardName = "Card_Name";
		public const string FdAssignedDirectoryNumber = "Assigned_Directory_Number";
		public const string FdStartOption = "Start_Option";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchPortCaptureDetail";
		}

		/// <summary>
		/// With includeTableName true the result is the table name, a dot and the column, e.g.
		/// FnGUID(true) gives "SwitchPortCaptureDetail.GUID". No quoting or brackets are added, and
		/// false returns the bare column name.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string str = "GUID";
			if (includeTableName)
			{
				str = "SwitchPortCaptureDetail." + str;
			}
			return str;
		}

		public string FnSwitchPortCaptureMainGUID(bool includeTableName = false)
		{
			string str = "SwitchPortCaptureMainGUID";
			if (includeTableName)
			{
				str = "SwitchPortCaptureDetail." + str;
			}
			return str;
		}

		public string FnPortName(bool includeTableName = false)
		{
			string str = "Port_Name";
			if (includeTableName)
			{
				str = "SwitchPortCaptureDetail." + str;
			}
			return str;
		}

		public string FnCardName(bool includeTableName = false)
		{
			string str = "Card_Name";
			if (includeTableName)
			{
				str = "SwitchPortCaptureDetail." + str;
			}
			return str;
		}

		public string FnAssignedDirectoryNumber(bool includeTableName = false)
		{
			string str = "Assigned_Directory_Number";
			if (includeTableName)
			{
				str = "SwitchPortCaptureDetail." + str;
			}
			return str;
		}

		public string FnStartOption(bool includeTableName = false)
		{
			string str = "Start_Option";
			if (includeTableName)
			{
				str = "SwitchPortCaptureDetail." + str;
			}
			return str;
		}
	}
}
