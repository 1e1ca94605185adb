using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AutomaticCallDistributionGroup
{
	public partial class SchemaDef
	{
		/// <summary>
		/// AutomaticCallDistributionGroup{AUTOMATIC_CALL_DISTRIBUTION_GROUP}
		/// </summary>
		public const string TableOrViewName = "AutomaticCallDistributionGroup";
		/// <summary>
		/// FdGUID
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// FdName
		/// </summary>
		public const string FdName = "Name";
		/// <summary>
		/// FdSwitchGUID
		/// </summary>
		public const string FdSwitchGUID = "SwitchGUID";
		/// <summary>
		/// FdDistributionType
		/// </summary>
		public const string FdDistributionType = "Distribution_Type";
	}

	/// <summary>
	/// Column strings must match SchemaDef and the attributes on DTOBasic. For example,
	/// FnDistributionType(true) returns "AutomaticCallDistributionGroup.Distribution_Type".
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Get Name String For Table Or View
		/// </summary>
		/// <returns></returns>
		public string TableOrViewName()
		{
			return "AutomaticCallDistributionGroup";
		}
		/// <summary>
		/// Get Field Name String For GUID
		/// </summary>
		/// <returns></returns>
		public string FnGUID(bool includeTableName = false)
		{
			string colName = "GUID";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For Name
		/// </summary>
		/// <returns></returns>
		public string FnName(bool includeTableName = false)
		{
			string colName = "Name";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For SwitchGUID
		/// </summary>
		/// <returns></returns>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string colName = "SwitchGUID";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For DistributionType
		/// </summary>
		/// <returns></returns>
		public string FnDistributionType(bool includeTableName = false)
		{
			string colName = "Distribution_Type";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
	}


	/// <summary>
	/// SwitchGUID is spelled with upper-case GUID here but as SwitchGuid on AvayaPhone. Code that
	/// names these columns must use each table's own spelling.
	/// </summary>
	[Serializable]
	[TableOrView("AutomaticCallDistributionGroup")]
	[Lib.NPoco.TableName("AutomaticCallDistributionGroup")]
	[Lib.NPoco.PrimaryKey("GUID")]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		#region Persistent Properties : AutomaticCallDistributionGroup

		/// <summary>
		///  GUID
		/// </summary>
		[Column("GUID"), PrimaryKey]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID
		{
			 get;
			 set;
		}

		/// <summary>
		///  Name
		/// </summary>
		[Column("Name")]
		[Unique.Lib.NPoco.Column("Name")]
		public string Name
		{
			 get;
			 set;
		}

		/// <summary>
		///  SwitchGUID
		/// </summary>
		[Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID
		{
			 get;
			 set;
		}

		/// <summary>
		///  DistributionType
		/// </summary>
		[Column("Distribution_Type")]
		[Unique.Lib.NPoco.Column("Distribution_Type")]
		public string DistributionType
		{
			 get;
			 set;
		}

		#endregion

		/// <summary>
		/// Shallow copy. The properties are Guids or immutable strings, so the copy does not share
		/// changeable state with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	public partial class Compare
	{
		/// <summary>
		/// Name and DistributionType compare ordinally and case-sensitively, and a null string
		/// equals only another null. Both arguments must be non-null.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.Name != second.Name) return false;
			if(first.SwitchGUID != second.SwitchGUID) return false;
			if(first.DistributionType != second.DistributionType) return false;
			return true;
		}
	}

	public partial class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Get TableHelper, Easier to retrieve partial columns
		/// </summary>
		/// <returns></returns>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Returns a new helper on each call, tied to this table's SchemaName.
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}
}
