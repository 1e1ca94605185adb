/*
 * Maps the SwitchRefresh table, whose rows carry a switch's identity, a refresh flag, two
 * timestamps and the id of a request being run. SchemaDef and SchemaName expose the column names,
 * and DTOBasic is the mapped row. Compare checks every column for equality, and Query returns a
 * helper bound to DTOBasic and SchemaName. A row is keyed by three columns together, so any code
 * that builds or reads a key needs all three values.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;													 

namespace Unique.DTO.Table.SwitchRefresh
{
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchRefresh";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSwitchComputerName = "Switch_Computer_Name";
		public const string FdSwitchInstanceNumber = "Switch_Instance_Number";
		public const string FdNeedsRefresh = "Needs_Refresh";
		public const string FdLastRefreshTime = "Last_Refresh_Time";
		public const string FdLastProcessCheckTime = "Last_Process_Check_Time";
		public const string FdRequestGUIDCurrentlyExecuting = "RequestGUIDCurrentlyExecuting";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchRefresh";
		}

		/// <summary>
		/// Like every Fn method here, this adds the "SwitchRefresh." prefix only when
		/// includeTableName is true, e.g. FnNeedsRefresh(true) gives "SwitchRefresh.Needs_Refresh".
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string str = "SwitchGUID";
			if (includeTableName)
			{
				str = "SwitchRefresh." + str;
			}
			return str;
		}

		public string FnSwitchComputerName(bool includeTableName = false)
		{
			string str = "Switch_Computer_Name";
			if (includeTableName)
			{
				str = "SwitchRefresh." + str;
			}
			return str;
		}

		public string FnSwitchInstanceNumber(bool includeTableName = false)
		{
			string str = "Switch_Instance_Number";
			if (includeTableName)
			{
				str = "SwitchRefresh." + str;
			}
			return str;
		}

		public string FnNeedsRefresh(bool includeTableName = false)
		{
			string str = "Needs_Refresh";
			if (includeTableName)
			{
				str = "SwitchRefresh." + str;
			}
			return str;
		}

		public string FnLastRefreshTime(bool includeTableName = false)
		{
			string str = "Last_Refresh_Time";
			if (includeTableName)
			{
				str = "SwitchRefresh." + str;
			}
			return str;
		}

		public string FnLastProcessCheckTime(bool includeTableName = false)
		{
			string str = "Last_Process_Check_Time";
			if (includeTableName)
			{
				str = "SwitchRefresh." + str;
			}
			return str;
		}

		public string FnRequestGUIDCurrentlyExecuting(bool includeTableName = false)
		{
			string str = "RequestGUIDCurrentlyExecuting";
			if (includeTableName)
			{
				str = "SwitchRefresh." + str;
			}
			return str;
		}
	}

	/// <summary>
	/// The NPoco key lists three columns in one comma-separated string, in a different order from
	/// the properties below. The reflection attributes mark the same three properties, so adding or
	/// removing a key column means editing both places.
	/// </summary>
	[Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchRefresh")]
    [Unique.Lib.NPoco.TableName("SwitchRefresh")]
	[Unique.Lib.NPoco.PrimaryKey("Switch_Computer_Name,Switch_Instance_Number,SwitchGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
        #region Members
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")] 
		public Guid SwitchGUID { get; set; }
        
        /// <summary>
        /// SwitchComputerName is part of the key yet is a reference type, so nothing in this class
        /// stops it from being null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Computer_Name")]
        [Unique.Lib.NPoco.Column("Switch_Computer_Name")] 
		public String SwitchComputerName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Instance_Number")]
        [Unique.Lib.NPoco.Column("Switch_Instance_Number")] 
		public Int32 SwitchInstanceNumber { get; set; }
        
        /// <summary>
        /// This column and the three after it are nullable, so a row can hold no flag, no times and
        /// no executing request. Null here is a separate value from false or from any time.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Needs_Refresh")]
        [Unique.Lib.NPoco.Column("Needs_Refresh")] 
		public Boolean? NeedsRefresh { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Last_Refresh_Time")]
        [Unique.Lib.NPoco.Column("Last_Refresh_Time")] 
		public DateTime? LastRefreshTime { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Last_Process_Check_Time")]
        [Unique.Lib.NPoco.Column("Last_Process_Check_Time")] 
		public DateTime? LastProcessCheckTime { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("RequestGUIDCurrentlyExecuting")]
        [Unique.Lib.NPoco.Column("RequestGUIDCurrentlyExecuting")] 
		public Guid? RequestGUIDCurrentlyExecuting { get; set; }
        #endregion
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type or an
        /// immutable string, so changing the copy does not alter the original.
        /// </summary>
        public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
    
    public class Compare
	{
		/// <summary>
		/// Both rows must be non-null. Strings compare by ordinal value, and nullable fields treat
		/// two nulls as equal and null against a value as different. DateTime compares ticks only,
		/// so equal tick counts with a different Kind still match.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.SwitchGUID != second.SwitchGUID  ) return false;
			if (first.SwitchComputerName != second.SwitchComputerName  ) return false;
			if (first.SwitchInstanceNumber != second.SwitchInstanceNumber  ) return false;
			if (first.NeedsRefresh != second.NeedsRefresh  ) return false;
			if (first.LastRefreshTime != second.LastRefreshTime  ) return false;
			if (first.LastProcessCheckTime != second.LastProcessCheckTime  ) return false;
			if (first.RequestGUIDCurrentlyExecuting != second.RequestGUIDCurrentlyExecuting  ) return false;
			return true;
		}
    }

	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic,SchemaName>();
		}
	}
}
