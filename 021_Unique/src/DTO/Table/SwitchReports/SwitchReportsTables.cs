/*
 * Maps the table "Switch Reports", whose name contains a space; each row holds a named, dated
 * report as a byte array plus a size, linked to a switch. SchemaDef and SchemaName give the column
 * names, and DTOBasic is the mapped row. Compare matches two rows, and Query returns a helper for
 * DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;															

namespace Unique.DTO.Table.SwitchReports
{
	public class SchemaDef
	{
		public const string TableOrViewName = "Switch Reports";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdReportName = "Report_Name";
		public const string FdReportDate = "Report_Date";
		public const string FdReportData = "Report_Data";
		public const string FdReportDataSize = "Report_Data_Size";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "Switch Reports";
		}

		/// <summary>
		/// The prefix is the bare table name with its space, e.g. FnGUID(true) gives "Switch
		/// Reports.GUID". The reflection attribute on DTOBasic is given the bracketed "[Switch
		/// Reports]" instead.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string str = "GUID";
			if (includeTableName)
			{
				str = "Switch Reports." + str;
			}
			return str;
		}

		public string FnSwitchGUID(bool includeTableName = false)
		{
			string str = "SwitchGUID";
			if (includeTableName)
			{
				str = "Switch Reports." + str;
			}
			return str;
		}

		public string FnReportName(bool includeTableName = false)
		{
			string str = "Report_Name";
			if (includeTableName)
			{
				str = "Switch Reports." + str;
			}
			return str;
		}

		public string FnReportDate(bool includeTableName = false)
		{
			string str = "Report_Date";
			if (includeTableName)
			{
				str = "Switch Reports." + str;
			}
			return str;
		}

		public string FnReportData(bool includeTableName = false)
		{
			string str = "Report_Data";
			if (includeTableName)
			{
				str = "Switch Reports." + str;
			}
			return str;
		}

		public string FnReportDataSize(bool includeTableName = false)
		{
			string str = "Report_Data_Size";
			if (includeTableName)
			{
				str = "Switch Reports." + str;
			}
			return str;
		}
	}

	/// <summary>
	/// GUID is the key in both attribute sets, and the class also implements GUIDField through its
	/// GUID property.
	/// </summary>
	[Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("[Switch Reports]")]
    [Unique.Lib.NPoco.TableName("Switch Reports")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
        #region Members
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")] 
		public Guid GUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")] 
		public Guid SwitchGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Report_Name")]
        [Unique.Lib.NPoco.Column("Report_Name")] 
		public String ReportName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Report_Date")]
        [Unique.Lib.NPoco.Column("Report_Date")] 
		public DateTime ReportDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Report_Data")]
        [Unique.Lib.NPoco.Column("Report_Data")] 
		public byte[] ReportData { get; set; }
        
        /// <summary>
        /// ReportDataSize is a separate nullable column; nothing in this class keeps it equal to
        /// the length of ReportData.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Report_Data_Size")]
        [Unique.Lib.NPoco.Column("Report_Data_Size")] 
		public int? ReportDataSize { get; set; }
        #endregion
        /// <summary>
        /// This is a shallow copy: the copy and the original share the same ReportData array, so
        /// writing into its bytes through either one changes both.
        /// </summary>
        public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }

    public class Compare
	{
		/// <summary>
		/// ReportData is left out, so rows that differ only in their bytes still match;
		/// ReportDataSize is compared instead. ReportDate compares by ticks. Both rows must be
		/// non-null.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID  ) return false;
			if (first.SwitchGUID != second.SwitchGUID  ) return false;
			if (first.ReportName != second.ReportName  ) return false;
			if (first.ReportDate != second.ReportDate  ) return false;
			if (first.ReportDataSize != second.ReportDataSize  ) return false;
			return true;
		}
    }
    
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic,SchemaName>();
		}
	}
}
