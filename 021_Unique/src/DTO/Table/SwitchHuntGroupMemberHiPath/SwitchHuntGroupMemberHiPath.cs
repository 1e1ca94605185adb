#pragma warning disable 1591

namespace Unique.DTO.Table.SwitchHuntGroupMemberHiPath
{
	using System;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;

	/// <summary>
	/// Column names here carry no underscores, so each constant is spelled exactly like its
	/// property. They must still match the Column attributes on DTOBasic.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchHuntGroupMemberHiPath";
		public const string FdGUID = "GUID";
		public const string FdSwitchHuntGroupGUID = "SwitchHuntGroupGUID";
		public const string FdDirectoryLineGUID = "DirectoryLineGUID";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchHuntGroupMemberHiPath";
		}
		/// <summary>
		/// Prefixes the table name when asked. For example, FnDirectoryLineGUID(true) gives
		/// "SwitchHuntGroupMemberHiPath.DirectoryLineGUID".
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnSwitchHuntGroupGUID(bool includeTableName=false)
		{
			string ret = "SwitchHuntGroupGUID";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnDirectoryLineGUID(bool includeTableName=false)
		{
			string ret = "DirectoryLineGUID";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberHiPath" + "." + ret;
			}
			return ret;
		}
	}
		
	/// <summary>
	///	Holds reflected information about table or view 'SwitchHuntGroupMemberHiPath'.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchHuntGroupMemberHiPath")]
	[TableName("SwitchHuntGroupMemberHiPath")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]	
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		///	Gets or sets the value of the column 'GUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'SwitchHuntGroupGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchHuntGroupGUID")]
		[Unique.Lib.NPoco.Column("SwitchHuntGroupGUID")]
		public System.Guid SwitchHuntGroupGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'DirectoryLineGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		public System.Guid DirectoryLineGUID { get; set; }


		/// <summary>
		/// Makes a shallow copy. All fields are Guid values, so the copy is fully independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}	

	public class Compare
	{
		/// <summary>
		/// The three columns are non-nullable Guids compared by value. Two member rows linking the
		/// same hunt group and directory line still differ when their GUID values differ. A null
		/// argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{	
			if (first.GUID != second.GUID) return false;	
			if (first.SwitchHuntGroupGUID != second.SwitchHuntGroupGUID) return false;	
			if (first.DirectoryLineGUID != second.DirectoryLineGUID) return false;
			return true;
		}
	}	
		
	/// <summary>
	///	A helper class for querying the table.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Builds a new helper on every call.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	
}

#pragma warning restore 1591
