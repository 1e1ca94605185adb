#pragma warning disable 1591

namespace Unique.DTO.Table.SwitchLineClassCode
{
	using System;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;

	/// <summary>
	/// Each constant must equal the Column attribute on DTOBasic. Three columns keep underscores
	/// that the property names drop: Line_Class_Code, Set_Name and GUID stay as written,
	/// LineClassCode and SetName do not.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "Switch_Line_Class_Code";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdLineClassCode = "Line_Class_Code";
		public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
		public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
		public const string FdSetName = "Set_Name";
	}
	
	/// <summary>
	/// Gives the SchemaDef names through instance methods. This type is passed to
	/// InstanceTableQuery in Query.GetHelper.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "Switch_Line_Class_Code";
		}
		/// <summary>
		/// Prefixes the table name when asked. For example, FnLineClassCode(true) gives
		/// "Switch_Line_Class_Code.Line_Class_Code", with no quoting.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "Switch_Line_Class_Code" + "." + ret;
			}
			return ret;
		}
		
		public string FnSwitchGUID(bool includeTableName=false)
		{
			string ret = "SwitchGUID";
			if (includeTableName)
			{
				ret = "Switch_Line_Class_Code" + "." + ret;
			}
			return ret;
		}
		
		/// <summary>
		/// Returns the column name "Line_Class_Code", not the property name LineClassCode.
		/// </summary>
		public string FnLineClassCode(bool includeTableName=false)
		{
			string ret = "Line_Class_Code";
			if (includeTableName)
			{
				ret = "Switch_Line_Class_Code" + "." + ret;
			}
			return ret;
		}
		
		public string FnClassOfServiceGUID(bool includeTableName=false)
		{
			string ret = "ClassOfServiceGUID";
			if (includeTableName)
			{
				ret = "Switch_Line_Class_Code" + "." + ret;
			}
			return ret;
		}
		
		public string FnClassOfRestrictionGUID(bool includeTableName=false)
		{
			string ret = "ClassOfRestrictionGUID";
			if (includeTableName)
			{
				ret = "Switch_Line_Class_Code" + "." + ret;
			}
			return ret;
		}
		
		public string FnSetName(bool includeTableName=false)
		{
			string ret = "Set_Name";
			if (includeTableName)
			{
				ret = "Switch_Line_Class_Code" + "." + ret;
			}
			return ret;
		}
	}
		
	/// <summary>
	///	Holds reflected information about table or view 'SwitchLineClassCode'.
	/// </summary>
	[Serializable]
	[TableOrView("Switch_Line_Class_Code")]
	[TableName("Switch_Line_Class_Code")]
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
		///	Gets or sets the value of the column 'Line_Class_Code' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Line_Class_Code")]
		[Unique.Lib.NPoco.Column("Line_Class_Code")]
		public string LineClassCode { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'ClassOfServiceGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
		public System.Guid ClassOfServiceGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'ClassOfRestrictionGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
		public System.Guid ClassOfRestrictionGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Set_Name' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Set_Name")]
		[Unique.Lib.NPoco.Column("Set_Name")]
		public string SetName { get; set; }


		/// <summary>
		/// Makes a shallow copy. Guids are value types and strings are immutable, so the copy is
		/// independent of the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}	

	public class Compare
	{
		/// <summary>
		/// Compares all six columns, including GUID. The two string columns, Line_Class_Code and
		/// Set_Name, compare ordinally and case-sensitively, and two nulls count as equal.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{	
			if (first.GUID != second.GUID) return false;	
			if (first.SwitchGUID != second.SwitchGUID) return false;	
			if (first.LineClassCode != second.LineClassCode) return false;	
			// ClassOfServiceGUID and ClassOfRestrictionGUID are non-nullable Guids, so they always
			// hold a value that takes part in the comparison.
			if (first.ClassOfServiceGUID != second.ClassOfServiceGUID) return false;	
			if (first.ClassOfRestrictionGUID != second.ClassOfRestrictionGUID) return false;	
			if (first.SetName != second.SetName) return false;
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
