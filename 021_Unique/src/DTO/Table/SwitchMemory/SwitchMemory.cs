#pragma warning disable 1591

namespace Unique.DTO.Table.SwitchMemory
{
	using System;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;

	/// <summary>
	/// This table has no GUID column, and its DTOBasic does not implement GUIDField. A row is
	/// identified only by Category, Data and SwitchGUID together, as set in the PrimaryKey
	/// attribute.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchMemory";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdData = "Data";
		public const string FdCategory = "Category";
		public const string FdOrderGUID = "OrderGUID";
		public const string FdDateToForget = "DateToForget";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchMemory";
		}
		/// <summary>
		/// Prefixes the table name when asked. For example, FnDateToForget(true) gives
		/// "SwitchMemory.DateToForget".
		/// </summary>
		public string FnSwitchGUID(bool includeTableName=false)
		{
			string ret = "SwitchGUID";
			if (includeTableName)
			{
				ret = "SwitchMemory" + "." + ret;
			}
			return ret;
		}
		
		public string FnData(bool includeTableName=false)
		{
			string ret = "Data";
			if (includeTableName)
			{
				ret = "SwitchMemory" + "." + ret;
			}
			return ret;
		}
		
		public string FnCategory(bool includeTableName=false)
		{
			string ret = "Category";
			if (includeTableName)
			{
				ret = "SwitchMemory" + "." + ret;
			}
			return ret;
		}
		
		public string FnOrderGUID(bool includeTableName=false)
		{
			string ret = "OrderGUID";
			if (includeTableName)
			{
				ret = "SwitchMemory" + "." + ret;
			}
			return ret;
		}
		
		public string FnDateToForget(bool includeTableName=false)
		{
			string ret = "DateToForget";
			if (includeTableName)
			{
				ret = "SwitchMemory" + "." + ret;
			}
			return ret;
		}
	}
		
	/// <summary>
	///	Holds reflected information about table or view 'SwitchMemory'.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchMemory")]
	[TableName("SwitchMemory")]
	[Unique.Lib.NPoco.PrimaryKey("Category,Data,SwitchGUID")]
	[ExplicitColumns]	
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		/// <summary>
		///	Gets or sets the value of the column 'SwitchGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Data' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("Data")]
		[Unique.Lib.NPoco.Column("Data")]
		public string Data { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Category' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("Category")]
		[Unique.Lib.NPoco.Column("Category")]
		public string Category { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'OrderGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("OrderGUID")]
		[Unique.Lib.NPoco.Column("OrderGUID")]
		public System.Nullable<System.Guid> OrderGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'DateToForget' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("DateToForget")]
		[Unique.Lib.NPoco.Column("DateToForget")]
		public System.DateTime DateToForget { get; set; }


		/// <summary>
		/// Makes a shallow copy. DateTime and Guid? are value types and strings are immutable, so
		/// edits to the copy never reach the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}	

	public class Compare
	{
		/// <summary>
		/// Compares every column, both the three key columns and OrderGUID and DateToForget. Rows
		/// with the same key but a different OrderGUID or DateToForget do not match. A null
		/// argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{	
			if (first.SwitchGUID != second.SwitchGUID) return false;	
			// Data and Category are key columns compared ordinally and case-sensitively, so values
			// that differ only in case are separate rows here.
			if (first.Data != second.Data) return false;	
			if (first.Category != second.Category) return false;	
			// This is a lifted comparison on Guid?. Two nulls are equal, and null against any
			// value is unequal.
			if (first.OrderGUID != second.OrderGUID) return false;	
			// DateTime inequality compares Ticks only and ignores Kind. A local time and a UTC
			// time with the same clock reading therefore count as equal.
			if (first.DateToForget != second.DateToForget) return false;
			return true;
		}
	}	
		
	/// <summary>
	///	A helper class for querying the table.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Builds a new helper on every call. Nothing is cached between callers.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	
}

#pragma warning restore 1591
