#pragma warning disable 1591

namespace Unique.DTO.Table.SwitchPackageBySoftwareLoad
{
	using System;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;

	/// <summary>
	/// Holds column names as constants, usable where a compile-time value is needed. Each must stay
	/// equal to the matching Column attribute on DTOBasic, because property names drop the
	/// underscores: SoftwareLoadGUID maps to "Software_Load_GUID".
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchPackageBySoftwareLoad";
		public const string FdGUID = "GUID";
		public const string FdPackageGUID = "PackageGUID";
		public const string FdSoftwareLoadGUID = "Software_Load_GUID";
		public const string FdPackageName = "Package_Name";
	}
	
	/// <summary>
	/// Gives the same names as SchemaDef, but through instance methods. This is the type passed as
	/// the second type argument to InstanceTableQuery in Query.GetHelper.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchPackageBySoftwareLoad";
		}
		/// <summary>
		/// With includeTableName set, the column name gets the bare table name and a dot in front.
		/// For example, FnGUID(true) gives "SwitchPackageBySoftwareLoad.GUID". No quoting or
		/// brackets are added.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "SwitchPackageBySoftwareLoad" + "." + ret;
			}
			return ret;
		}
		
		public string FnPackageGUID(bool includeTableName=false)
		{
			string ret = "PackageGUID";
			if (includeTableName)
			{
				ret = "SwitchPackageBySoftwareLoad" + "." + ret;
			}
			return ret;
		}
		
		/// <summary>
		/// Returns the column name "Software_Load_GUID", not the property name SoftwareLoadGUID.
		/// </summary>
		public string FnSoftwareLoadGUID(bool includeTableName=false)
		{
			string ret = "Software_Load_GUID";
			if (includeTableName)
			{
				ret = "SwitchPackageBySoftwareLoad" + "." + ret;
			}
			return ret;
		}
		
		public string FnPackageName(bool includeTableName=false)
		{
			string ret = "Package_Name";
			if (includeTableName)
			{
				ret = "SwitchPackageBySoftwareLoad" + "." + ret;
			}
			return ret;
		}
	}
		
	/// <summary>
	///	Holds reflected information about table or view 'SwitchPackageBySoftwareLoad'.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchPackageBySoftwareLoad")]
	[TableName("SwitchPackageBySoftwareLoad")]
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
		///	Gets or sets the value of the column 'PackageGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("PackageGUID")]
		[Unique.Lib.NPoco.Column("PackageGUID")]
		public System.Guid PackageGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Software_Load_GUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Software_Load_GUID")]
		[Unique.Lib.NPoco.Column("Software_Load_GUID")]
		public System.Guid SoftwareLoadGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Package_Name' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Package_Name")]
		[Unique.Lib.NPoco.Column("Package_Name")]
		public string PackageName { get; set; }


		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}	

	public class Compare
	{
		/// <summary>
		/// Compares all four columns. The three Guid columns compare by value. Package_Name
		/// compares ordinally and case-sensitively, and two nulls count as equal. A null argument
		/// throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{	
			if (first.GUID != second.GUID) return false;	
			if (first.PackageGUID != second.PackageGUID) return false;	
			if (first.SoftwareLoadGUID != second.SoftwareLoadGUID) return false;	
			if (first.PackageName != second.PackageName) return false;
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
