#pragma warning disable 1591

namespace Unique.DTO.Table.SwitchPackageAssoc
{
	using System;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;

	/// <summary>
	/// Column names must match the Column attributes on DTOBasic. Here the package column is
	/// "Package_GUID" with an underscore, while SwitchPackageBySoftwareLoad names its column
	/// "PackageGUID", so names cannot be reused across the two tables.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchPackageAssoc";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdPackageGUID = "Package_GUID";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchPackageAssoc";
		}
		/// <summary>
		/// Prefixes the table name when asked. For example, FnPackageGUID(true) gives
		/// "SwitchPackageAssoc.Package_GUID".
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "SwitchPackageAssoc" + "." + ret;
			}
			return ret;
		}
		
		public string FnSwitchGUID(bool includeTableName=false)
		{
			string ret = "SwitchGUID";
			if (includeTableName)
			{
				ret = "SwitchPackageAssoc" + "." + ret;
			}
			return ret;
		}
		
		public string FnPackageGUID(bool includeTableName=false)
		{
			string ret = "Package_GUID";
			if (includeTableName)
			{
				ret = "SwitchPackageAssoc" + "." + ret;
			}
			return ret;
		}
	}
		
	/// <summary>
	///	Holds reflected information about table or view 'SwitchPackageAssoc'.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchPackageAssoc")]
	[TableName("SwitchPackageAssoc")]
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
		///	Gets or sets the value of the column 'SwitchGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Package_GUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Package_GUID")]
		[Unique.Lib.NPoco.Column("Package_GUID")]
		public System.Guid PackageGUID { get; set; }


		/// <summary>
		/// Makes a shallow copy. All three fields are Guid values, so the copy is fully independent
		/// of the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}	

	public class Compare
	{
		/// <summary>
		/// All three columns are Guids compared by value. Two link rows for the same switch and
		/// package still differ when their GUID values differ.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{	
			if (first.GUID != second.GUID) return false;	
			if (first.SwitchGUID != second.SwitchGUID) return false;	
			if (first.PackageGUID != second.PackageGUID) return false;
			return true;
		}
	}	
		
	/// <summary>
	///	A helper class for querying the table.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	
}

#pragma warning restore 1591
