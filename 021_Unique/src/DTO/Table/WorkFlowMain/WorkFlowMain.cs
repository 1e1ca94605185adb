using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlowMain
{
/// <summary>
/// Database Schema For Base View
/// </summary>
public class SchemaDef
{
	/// <summary>Table Name</summary>
	public const string TableOrViewName = "WorkFlowMain";

	#region Field Names

	/// <summary>
	/// GUID is the primary key, as in WorkFlows, and the column set matches apart from the name
	/// column.
	/// </summary>
	public const string FdGUID = "GUID";
	/// <summary>
	/// Here the column is WorkFlow_Name, with an underscore, while WorkFlows uses WorkFlowName.
	/// Both DTOs expose a property called WorkFlowName, so always take the column name from this
	/// class for this table.
	/// </summary>
	public const string FdWorkFlowName = "WorkFlow_Name";
	public const string FdDisabled = "Disabled";
	public const string FdIsTroubleWorkFlow = "IsTroubleWorkFlow";
	/// <summary>
	/// Non-nullable int, so a DTO built in code holds 0 until it is set.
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
  	/// FnWorkFlowName(true) gives "WorkFlowMain.WorkFlow_Name".
  	/// </summary>
  	public string FnWorkFlowName(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowName; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnDisabled(bool includeTableName = false){ string  str = SchemaDef.FdDisabled; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnIsTroubleWorkFlow(bool includeTableName = false){ string  str = SchemaDef.FdIsTroubleWorkFlow; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnDaysToCompletion(bool includeTableName = false){ string  str = SchemaDef.FdDaysToCompletion; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  #endregion ITableFieldNameList
}
}
namespace Unique.DTO.Table.WorkFlowMain
{
/// <summary>
/// Defines the database schema.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("WorkFlowMain")]
[TableName("WorkFlowMain")]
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

	    [Unique.Utilities.DTO.Reflection.Column(@"WorkFlow_Name")]

  
	    [Column(@"WorkFlow_Name")]

  

  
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
    // Only the name is a reference, and it is an immutable string, so this shallow copy is
    // independent of the source.
    return (DTOBasic)this.MemberwiseClone();
  }
  #endregion Implementation of IDTOBase
}

}
namespace Unique.DTO.Table.WorkFlowMain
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
    // The name comparison is ordinal and case-sensitive, and two null names match. The bools and
    // the int compare by value. A null argument throws NullReferenceException.
    if (first.GUID != second.GUID) return false;
         else if (first.WorkFlowName != second.WorkFlowName) return false;
         else if (first.Disabled != second.Disabled) return false;
         else if (first.IsTroubleWorkFlow != second.IsTroubleWorkFlow) return false;
         else if (first.DaysToCompletion != second.DaysToCompletion) return false;
         else return true;
    }
  }

  /// <summary>
  /// Typed query entry point for rows of WorkFlowMain.
  /// </summary>
  public class Query: CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      // A new helper is returned on every call.
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
