using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlowTemplateDataComponents
{
/// <summary>
/// Database Schema For Base View
/// </summary>
public class SchemaDef
{
	/// <summary>Table Name</summary>
	public const string TableOrViewName = "WorkOrdersWorkFlowTemplateDataComponents";

	#region Field Names

	/// <summary>
	/// GUID is not the key here. The primary key is Data_Component together with
	/// WorkFlowTemplateGUID, and NPoco locates rows for update and delete by that pair.
	/// </summary>
	public const string FdGUID = "GUID";
	public const string FdWorkFlowTemplateGUID = "WorkFlowTemplateGUID";
	/// <summary>
	/// Data_Component is a tinyint mapped to byte, so it holds 0 to 255. It is part of the key, so
	/// changing it on a stored row changes which row the record refers to.
	/// </summary>
	public const string FdDataComponent = "Data_Component";
	/// <summary>
	/// Nullable smallint (short?), -32768 to 32767. It may be null.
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
  	public string FnWorkFlowTemplateGUID(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowTemplateGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	/// <summary>
  	/// FnDataComponent(true) gives "WorkOrdersWorkFlowTemplateDataComponents.Data_Component". The column name
  	/// has an underscore that the property name lacks.
  	/// </summary>
  	public string FnDataComponent(bool includeTableName = false){ string  str = SchemaDef.FdDataComponent; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnSortOrder(bool includeTableName = false){ string  str = SchemaDef.FdSortOrder; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  #endregion ITableFieldNameList
}
}
namespace Unique.DTO.Table.WorkFlowTemplateDataComponents
{
/// <summary>
/// Defines the database schema.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("WorkOrdersWorkFlowTemplateDataComponents")]
[TableName("WorkOrdersWorkFlowTemplateDataComponents")]
[PrimaryKey("Data_Component,WorkFlowTemplateGUID")]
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

 /// <summary/// database schema type: System.Byte db_processor_type:Tinyint/>  

	    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
  
	    [Unique.Utilities.DTO.Reflection.Column(@"Data_Component")]

  
	    [Column(@"Data_Component")]

  

  
  public byte DataComponent {get;set;}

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
    // Guids, a byte and a nullable short are all value types, so this shallow copy is independent
    // of the source.
    return (DTOBasic)this.MemberwiseClone();
  }
  #endregion Implementation of IDTOBase
}

}
namespace Unique.DTO.Table.WorkFlowTemplateDataComponents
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
    // Compares GUID as well as the key pair, so rows that share a key but differ in GUID do not
    // match. For SortOrder, null equals null, and null against any value, e.g. 5, is a mismatch.
    // Null arguments throw NullReferenceException.
    if (first.GUID != second.GUID) return false;
         else if (first.WorkFlowTemplateGUID != second.WorkFlowTemplateGUID) return false;
         else if (first.DataComponent != second.DataComponent) return false;
         else if ((first.SortOrder != null && second.SortOrder == null) || (first.SortOrder == null && second.SortOrder != null)) return false;
         else if (first.SortOrder != null && second.SortOrder != null && first.SortOrder.Value != second.SortOrder.Value) return false;
         else return true;
    }
  }

  /// <summary>
  /// Typed query entry point for template data component rows.
  /// </summary>
  public class Query: CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      // A new helper is built on every call.
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
