using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlowTemplateFields
{
/// <summary>
/// Database Schema For Base View
/// </summary>
public class SchemaDef
{
	/// <summary>Table Name</summary>
	public const string TableOrViewName = "WorkFlowTemplateFields";

	#region Field Names

	/// <summary>
	/// GUID is an ordinary column here. The primary key is the pair WorkFlowCustomFieldGUID and
	/// WorkFlowTemplateGUID, so NPoco updates and deletes find a row by that pair, not by GUID.
	/// </summary>
	public const string FdGUID = "GUID";
	public const string FdWorkFlowTemplateGUID = "WorkFlowTemplateGUID";
	public const string FdWorkFlowCustomFieldGUID = "WorkFlowCustomFieldGUID";
	/// <summary>
	/// Sort_Order maps to a nullable smallint (short?), with a range of -32768 to 32767. It may be
	/// null.
	/// </summary>
	public const string FdSortOrder = "Sort_Order";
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
  	/// Half of the composite key. FnWorkFlowTemplateGUID(true) gives
  	/// "WorkFlowTemplateFields.WorkFlowTemplateGUID".
  	/// </summary>
  	public string FnWorkFlowTemplateGUID(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowTemplateGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	/// <summary>
  	/// The other half of the composite key. A filter on this column alone can match rows from many
  	/// templates.
  	/// </summary>
  	public string FnWorkFlowCustomFieldGUID(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowCustomFieldGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnSortOrder(bool includeTableName = false){ string  str = SchemaDef.FdSortOrder; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  #endregion ITableFieldNameList
}
}
namespace Unique.DTO.Table.WorkFlowTemplateFields
{
/// <summary>
/// Defines the database schema.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("WorkFlowTemplateFields")]
[TableName("WorkFlowTemplateFields")]
[PrimaryKey("WorkFlowCustomFieldGUID,WorkFlowTemplateGUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase , GUIDField
{
  #region Private Member Variables
  #endregion Private Member Variables
  #region Constructor

  #endregion Constructor
  #region Public Properties

 /// <summary/// database schema type: System.Guid db_processor_type:Uniqueidentifier/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"GUID")]

  
	    [Column(@"GUID")]

  

  
  public System.Guid GUID {get;set;}

 /// <summary/// database schema type: System.Guid db_processor_type:Uniqueidentifier/>  

	    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
  
	    [Unique.Utilities.DTO.Reflection.Column(@"WorkFlowTemplateGUID")]

  
	    [Column(@"WorkFlowTemplateGUID")]

  

  
  public System.Guid WorkFlowTemplateGUID {get;set;}

 /// <summary/// database schema type: System.Guid db_processor_type:Uniqueidentifier/>  

	    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
  
	    [Unique.Utilities.DTO.Reflection.Column(@"WorkFlowCustomFieldGUID")]

  
	    [Column(@"WorkFlowCustomFieldGUID")]

  

  
  public System.Guid WorkFlowCustomFieldGUID {get;set;}

 /// <summary/// database schema type: System.Int16 db_processor_type:Smallint/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"Sort_Order")]

  
	    [Column(@"Sort_Order")]

  

  
  public short? SortOrder {get;set;}

  #endregion Public Properties
  #region Implementation of IDTOBase

  /// <summary>
  /// Create a copy of this object (shallow copy created using MemberwiseClone)
  /// </summary>
  /// <returns>DTOBasic</returns>
  public DTOBasic Copy()
  {
    // Guids and a nullable short are all value types, so this shallow copy shares nothing with the
    // source.
    return (DTOBasic)this.MemberwiseClone();
  }
  #endregion Implementation of IDTOBase
}

}
namespace Unique.DTO.Table.WorkFlowTemplateFields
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
    // GUID is compared even though it is not the key. Two rows with the same key pair but
    // different GUID values therefore do not match. For SortOrder, two nulls match, while null
    // against a value, e.g. null and 3, does not. A null argument throws NullReferenceException.
    if (first.GUID != second.GUID) return false;
         else if (first.WorkFlowTemplateGUID != second.WorkFlowTemplateGUID) return false;
         else if (first.WorkFlowCustomFieldGUID != second.WorkFlowCustomFieldGUID) return false;
         else if ((first.SortOrder != null && second.SortOrder == null) || (first.SortOrder == null && second.SortOrder != null)) return false;
         else if (first.SortOrder != null && second.SortOrder != null && first.SortOrder.Value != second.SortOrder.Value) return false;
         else return true;
    }
  }

  /// <summary>
  /// Typed query entry point for template field rows.
  /// </summary>
  public class Query: CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      // Returns a fresh helper on each call. Nothing is cached between calls.
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
