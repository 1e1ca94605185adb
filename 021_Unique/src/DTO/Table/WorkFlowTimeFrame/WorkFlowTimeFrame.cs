using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlowTimeFrame
{
/// <summary>
/// Database Schema For Base View
/// </summary>
public class SchemaDef
{
	/// <summary>Table Name</summary>
	public const string TableOrViewName = "WorkFlowTimeFrame";

	#region Field Names

	/// <summary>
	/// These names are const, so the compiler copies their values into every calling assembly.
	/// After a column is renamed, those callers must be rebuilt as well.
	/// </summary>
	public const string FdGUID = "GUID";
	public const string FdWorkFlowGUID = "WorkFlowGUID";
	/// <summary>
	/// The database column is Time_Frame, with an underscore, while the property is TimeFrame. SQL
	/// text and filters must use this constant, not the property name.
	/// </summary>
	public const string FdTimeFrame = "Time_Frame";
  #endregion Field Names
}

/// <summary>
/// Database Schema For View or Table as Columns
/// </summary>
public class SchemaName
{
  #region ITableFieldNameList

  	/// <summary>
  	/// Returns the same name as SchemaDef.TableOrViewName, for callers that work through an
  	/// instance.
  	/// </summary>
  	public string TableOrViewName(){ return SchemaDef.TableOrViewName; }
  	/// <summary>
  	/// With includeTableName the table name is prefixed without any quoting. For example,
  	/// FnGUID(true) gives "WorkFlowTimeFrame.GUID". Use the qualified form when a join brings in
  	/// another GUID column.
  	/// </summary>
  	public string FnGUID(bool includeTableName = false){ string  str = SchemaDef.FdGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnWorkFlowGUID(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	/// <summary>
  	/// TimeFrame maps to a tinyint, so stored values fit a byte, 0 to 255.
  	/// </summary>
  	public string FnTimeFrame(bool includeTableName = false){ string  str = SchemaDef.FdTimeFrame; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  #endregion ITableFieldNameList
}
}
namespace Unique.DTO.Table.WorkFlowTimeFrame
{
/// <summary>
/// Defines the database schema.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("WorkFlowTimeFrame")]
[TableName("WorkFlowTimeFrame")]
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

 /// <summary/// database schema type: System.Guid db_processor_type:Uniqueidentifier/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"WorkFlowGUID")]

  
	    [Column(@"WorkFlowGUID")]

  

  
  public System.Guid WorkFlowGUID {get;set;}

 /// <summary/// database schema type: System.Byte db_processor_type:Tinyint/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"Time_Frame")]

  
	    [Column(@"Time_Frame")]

  

  
  public byte TimeFrame {get;set;}

  #endregion Public Properties
  #region Implementation of IDTOBase

  /// <summary>
  /// Create a copy of this object (shallow copy created using MemberwiseClone)
  /// </summary>
  /// <returns>DTOBasic</returns>
  public DTOBasic Copy()
  {
    // All properties are Guids or a byte, so this shallow copy is fully independent of the source.
    return (DTOBasic)this.MemberwiseClone();
  }
  #endregion Implementation of IDTOBase
}

}
namespace Unique.DTO.Table.WorkFlowTimeFrame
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
    // Short-circuits on the first differing column. A null argument throws NullReferenceException.
    if (first.GUID != second.GUID) return false;
         else if (first.WorkFlowGUID != second.WorkFlowGUID) return false;
         else if (first.TimeFrame != second.TimeFrame) return false;
         else return true;
    }
  }

  public class Query: CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      // A new helper is created on each call. No instance is cached.
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
