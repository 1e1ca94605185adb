using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AutomaticCallDistributionMember
{
	public partial class SchemaDef
	{
		/// <summary>
		/// AutomaticCallDistributionMember{AUTOMATIC_CALL_DISTRIBUTION_MEMBER}
		/// </summary>
		public const string TableOrViewName = "AutomaticCallDistributionMember";
		/// <summary>
		/// FdGUID
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// FdDirLineGUID
		/// </summary>
		public const string FdDirLineGUID = "DirLineGUID";
		/// <summary>
		/// FdAcdGroupGUID
		/// </summary>
		public const string FdAcdGroupGUID = "AcdGroupGUID";
		/// <summary>
		/// FdPosition
		/// </summary>
		public const string FdPosition = "Position";
		/// <summary>
		/// FdIsPrimary
		/// </summary>
		public const string FdIsPrimary = "Is_Primary";
	}

	/// <summary>
	/// Column strings must match SchemaDef and the attributes on DTOBasic. For example,
	/// FnIsPrimary(true) returns "AutomaticCallDistributionMember.Is_Primary".
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Get Name String For Table Or View
		/// </summary>
		/// <returns></returns>
		public string TableOrViewName()
		{
			return "AutomaticCallDistributionMember";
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
		/// Get Field Name String For DirLineGUID
		/// </summary>
		/// <returns></returns>
		public string FnDirLineGUID(bool includeTableName = false)
		{
			string colName = "DirLineGUID";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For AcdGroupGUID
		/// </summary>
		/// <returns></returns>
		public string FnAcdGroupGUID(bool includeTableName = false)
		{
			string colName = "AcdGroupGUID";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For Position
		/// </summary>
		/// <returns></returns>
		public string FnPosition(bool includeTableName = false)
		{
			string colName = "Position";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For IsPrimary
		/// </summary>
		/// <returns></returns>
		public string FnIsPrimary(bool includeTableName = false)
		{
			string colName = "Is_Primary";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
	}


	/// <summary>
	/// Position is nullable, but IsPrimary is a plain bool, so a missing position is held as null
	/// while primary status always has a value. A new record starts with false.
	/// </summary>
	[Serializable]
	[TableOrView("AutomaticCallDistributionMember")]
	[Lib.NPoco.TableName("AutomaticCallDistributionMember")]
	[Lib.NPoco.PrimaryKey("GUID")]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		#region Persistent Properties : AutomaticCallDistributionMember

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
		///  DirLineGUID
		/// </summary>
		[Column("DirLineGUID")]
		[Unique.Lib.NPoco.Column("DirLineGUID")]
		public System.Guid DirLineGUID
		{
			 get;
			 set;
		}

		/// <summary>
		///  AcdGroupGUID
		/// </summary>
		[Column("AcdGroupGUID")]
		[Unique.Lib.NPoco.Column("AcdGroupGUID")]
		public System.Guid AcdGroupGUID
		{
			 get;
			 set;
		}

		/// <summary>
		///  Position
		/// </summary>
		[Column("Position")]
		[Unique.Lib.NPoco.Column("Position")]
		public int? Position
		{
			 get;
			 set;
		}

		/// <summary>
		///  IsPrimary
		/// </summary>
		[Column("Is_Primary")]
		[Unique.Lib.NPoco.Column("Is_Primary")]
		public bool IsPrimary
		{
			 get;
			 set;
		}

		#endregion

		/// <summary>
		/// Shallow copy. Every property is a value type or nullable value type, so the copy is
		/// fully independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	public partial class Compare
	{
		/// <summary>
		/// Position follows nullable rules: null equals null, and null never equals a number,
		/// including 0. Both arguments must be non-null, since properties are read without a check.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.DirLineGUID != second.DirLineGUID) return false;
			if(first.AcdGroupGUID != second.AcdGroupGUID) return false;
			if(first.Position != second.Position) return false;
			if(first.IsPrimary != second.IsPrimary) return false;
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
