using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlows
{
/// <summary>
/// Database Schema For Base View
/// </summary>
public class SchemaDef
{
	/// <summary>Table Name</summary>
	public const string TableOrViewName = "WorkFlows";

	#region Field Names

	/// <summary>
	/// GUID is the primary key of this table.
	/// </summary>
	public const string FdGUID = "GUID";
	/// <summary>
	/// In this table the column is WorkFlowName, without an underscore. WorkFlowMain maps the same
	/// property name to WorkFlow_Name, so a constant from one class must not be used against the
	/// other table.
	/// </summary>
	public const string FdWorkFlowName = "WorkFlowName";
	/// <summary>
	/// Disabled and IsTroubleWorkFlow are bit columns mapped to non-nullable bool, so a DTO built
	/// in code defaults them to false.
	/// </summary>
	public const string FdDisabled = "Disabled";
	public const string FdIsTroubleWorkFlow = "IsTroubleWorkFlow";
	/// <summary>
	/// An int column mapped to a non-nullable int, so an unset value is 0.
	/// </summary>
	public const string FdDaysToCompletion = "DaysToCompletion";
  #endregion Field Names
}

/// <summary>
/// Database Schema For View or Table as Columns
/// </summary>
public class SchemaName
{
  #region ITableFieldNameList

  	public string TableOrViewName(){ return SchemaDef.TableOrViewName; }
  	public string FnGUID(bool includeTableName = false){ string  str = SchemaDef.FdGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	/// <summary>
  	/// FnWorkFlowName(true) gives "WorkFlows.WorkFlowName".
  	/// </summary>
  	public string FnWorkFlowName(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowName; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnDisabled(bool includeTableName = false){ string  str = SchemaDef.FdDisabled; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnIsTroubleWorkFlow(bool includeTableName = false){ string  str = SchemaDef.FdIsTroubleWorkFlow; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnDaysToCompletion(bool includeTableName = false){ string  str = SchemaDef.FdDaysToCompletion; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  #endregion ITableFieldNameList
}
}
namespace Unique.DTO.Table.WorkFlows
{
/// <summary>
/// Defines the database schema.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("WorkFlows")]
[TableName("WorkFlows")]
[PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase , GUIDField
{
  #region Private Member Variables
  #endregion Private Member Variables
  #region Constructor

  #endregion Constructor
  #region Public Properties

 /// <summary/// database schema type: System.Guid db_processor_type:Uniqueidentifier/>  

	    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
  
	    [Unique.Utilities.DTO.Reflection.Column(@"GUID")]

  
	    [Column(@"GUID")]

  

  
  public System.Guid GUID {get;set;}

 /// <summary/// database schema type: System.String db_processor_type:Nvarchar/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"WorkFlowName")]

  
	    [Column(@"WorkFlowName")]

  

  
  public string WorkFlowName {get;set;}

 /// <summary/// database schema type: System.Boolean db_processor_type:Bit/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"Disabled")]

  
	    [Column(@"Disabled")]

  

  
  public bool Disabled {get;set;}

 /// <summary/// database schema type: System.Boolean db_processor_type:Bit/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"IsTroubleWorkFlow")]

  
	    [Column(@"IsTroubleWorkFlow")]

  

  
  public bool IsTroubleWorkFlow {get;set;}

 /// <summary/// database schema type: System.Int32 db_processor_type:Int/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"DaysToCompletion")]

  
	    [Column(@"DaysToCompletion")]

  

  
  public int DaysToCompletion {get;set;}

  #endregion Public Properties
  #region Implementation of IDTOBase

  /// <summary>
  /// Create a copy of this object (shallow copy created using MemberwiseClone)
  /// </summary>
  /// <returns>DTOBasic</returns>
  public DTOBasic Copy()
  {
    // The name string is shared with the source, but strings are immutable, and the other
    // properties are value types, so the copy is independent.
    return (DTOBasic)this.MemberwiseClone();
  }
  #endregion Implementation of IDTOBase
}

}
namespace Unique.DTO.Table.WorkFlows
{
  public class Compare
  {
    /// <summary>
    /// Compare two DTO objects and returns whether all property values are equal.
    /// </summary>
    /// <param name="first">The DTO object for comparison</param>
    /// <param name="second">The DTO object for comparison</param>
    /// <returns>True if all property values are equal; False if one of the property values are different.</returns>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
    // WorkFlowName is compared with ==, which is ordinal and case-sensitive, so "Repair" and
    // "repair" differ, and two nulls match. Returns on the first mismatch. A null argument throws
    // NullReferenceException.
    if (first.GUID != second.GUID) return false;
         else if (first.WorkFlowName != second.WorkFlowName) return false;
         else if (first.Disabled != second.Disabled) return false;
         else if (first.IsTroubleWorkFlow != second.IsTroubleWorkFlow) return false;
         else if (first.DaysToCompletion != second.DaysToCompletion) return false;
         else return true;
    }
  }

  /// <summary>
  /// Typed query entry point for rows of WorkFlows.
  /// </summary>
  public class Query: CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      // Each call builds a new helper.
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
