/*
 * Maps the User_Activity_Log table to C#. SchemaDef gives the table and column names as constants.
 * SchemaName gives the same names through methods that can prefix the table name. DTOBasic carries
 * one row, and Compare checks two rows property by property. Query hands out a helper typed by
 * DTOBasic and SchemaName. Renaming a column means changing the constant, the Fn method and both
 * Column attributes together.
 */
namespace Unique.DTO.Table.UserActivityLog
{
    using System;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

	// <summary>
	// Definition Of Schema
	// </summary>
	public class SchemaDef
	{
	 public const string TableOrViewName = "User_Activity_Log";
	 public const string FdGUID = "GUID";
	 public const string FdUserGUID = "UserGUID";
	 public const string FdActionGUID = "ActionGUID";
	 public const string FdActivityDate = "Activity_Date";
	 public const string FdSource = "Source";
	 public const string FdWorkOrderNumber = "WorkOrderNumber";
	}

	// <summary>
	// Actual Schema Name
	// </summary>
	public class SchemaName
	{
	 /// <summary>
	 /// Returns the same text as SchemaDef.TableOrViewName. The names are instance methods here so
	 /// SchemaName can be passed as a type argument, as GetHelper does.
	 /// </summary>
	 public string TableOrViewName()
	 {
		return "User_Activity_Log";
	 }

	 /// <summary>
	 /// Example: FnGUID() gives "GUID" and FnGUID(true) gives "User_Activity_Log.GUID". Use the
	 /// qualified form in joins, since other tables such as UserActivityLogFieldDetail also have a
	 /// GUID column.
	 /// </summary>
	 public string FnGUID(bool includeTableName = false)
	 {
		string a = "GUID";
		if (includeTableName)
		{
		  a = "User_Activity_Log." + a;
		}
		return a;
	 }
	 /// <summary>
	 /// Each remaining Fn method follows FnGUID. For example, FnActivityDate() gives
	 /// "Activity_Date" and FnActivityDate(true) gives "User_Activity_Log.Activity_Date".
	 /// </summary>
	 public string FnUserGUID(bool includeTableName = false)
	 {
		string a = "UserGUID";
		if (includeTableName)
		{
		  a = "User_Activity_Log." + a;
		}
		return a;
	 }
	 public string FnActionGUID(bool includeTableName = false)
	 {
		string a = "ActionGUID";
		if (includeTableName)
		{
		  a = "User_Activity_Log." + a;
		}
		return a;
	 }
	 public string FnActivityDate(bool includeTableName = false)
	 {
		string a = "Activity_Date";
		if (includeTableName)
		{
		  a = "User_Activity_Log." + a;
		}
		return a;
	 }
	 public string FnSource(bool includeTableName = false)
	 {
		string a = "Source";
		if (includeTableName)
		{
		  a = "User_Activity_Log." + a;
		}
		return a;
	 }
	 public string FnWorkOrderNumber(bool includeTableName = false)
	 {
		string a = "WorkOrderNumber";
		if (includeTableName)
		{
		  a = "User_Activity_Log." + a;
		}
		return a;
	 }

	}


    /// <summary>
    /// One User_Activity_Log row, keyed on GUID for both attribute sets. With ExplicitColumns, only
    /// properties that carry a Column attribute are mapped.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("User_Activity_Log")]
    [TableName("User_Activity_Log")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("UserGUID")]
		[Unique.Lib.NPoco.Column("UserGUID")]
		public Guid UserGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("ActionGUID")]
		[Unique.Lib.NPoco.Column("ActionGUID")]
		public Guid ActionGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Activity_Date")]
		[Unique.Lib.NPoco.Column("Activity_Date")]
		public DateTime ActivityDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Source")]
		[Unique.Lib.NPoco.Column("Source")]
		public string Source { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("WorkOrderNumber")]
		[Unique.Lib.NPoco.Column("WorkOrderNumber")]
		public string WorkOrderNumber { get; set; }

		/// <summary>
		/// returns a copy of this DTO.
		/// </summary>
		/// <returns></returns>
		public DTOBasic Copy()
		{
		   // MemberwiseClone makes a shallow copy. Every property here is a Guid, a DateTime or an
		   // immutable string, so later changes to one instance never show in the other.
		   return (DTOBasic)this.MemberwiseClone();
		}

	}

    public class Compare
    {
        /// <summary>
        /// Returns false at the first property that differs. Strings compare by value, and DateTime
        /// compares by ticks only, so two equal-tick dates of different Kind still match. A null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)  return false;
            if (first.UserGUID != second.UserGUID)  return false;
            if (first.ActionGUID != second.ActionGUID)  return false;
            if (first.ActivityDate != second.ActivityDate)  return false;
            if (first.Source != second.Source)  return false;
            if (first.WorkOrderNumber != second.WorkOrderNumber)  return false;
            return true ;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
    }
}
