using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlowSiteAssoc
{
/// <summary>
/// Database Schema For Base View
/// </summary>
public class SchemaDef
{
	/// <summary>Table Name</summary>
	public const string TableOrViewName = "WorkFlowSiteAssoc";

	#region Field Names

	/// <summary>
	/// GUID is the primary key. WorkFlowGUID and SiteGUID are ordinary columns, so nothing in this
	/// mapping stops the same workflow and site pair from appearing in more than one row.
	/// </summary>
	public const string FdGUID = "GUID";
	public const string FdWorkFlowGUID = "WorkFlowGUID";
	/// <summary>
	/// FnSiteGUID(true) gives "WorkFlowSiteAssoc.SiteGUID".
	/// </summary>
	public const string FdSiteGUID = "SiteGUID";
  #endregion Field Names
}

/// <summary>
/// Database Schema For View or Table as Columns
/// </summary>
public class SchemaName
{
  #region ITableFieldNameList

  	public string TableOrViewName(){ return SchemaDef.TableOrViewName; }
  	/// <summary>
  	/// Qualify with includeTableName when joining the workflow table, because both tables have a
  	/// GUID column.
  	/// </summary>
  	public string FnGUID(bool includeTableName = false){ string  str = SchemaDef.FdGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnWorkFlowGUID(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnSiteGUID(bool includeTableName = false){ string  str = SchemaDef.FdSiteGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  #endregion ITableFieldNameList
}
}
namespace Unique.DTO.Table.WorkFlowSiteAssoc
{
/// <summary>
/// Defines the database schema.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("WorkFlowSiteAssoc")]
[TableName("WorkFlowSiteAssoc")]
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

 /// <summary/// database schema type: System.Guid db_processor_type:Uniqueidentifier/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"SiteGUID")]

  
	    [Column(@"SiteGUID")]

  

  
  public System.Guid SiteGUID {get;set;}

  #endregion Public Properties
  #region Implementation of IDTOBase

  /// <summary>
  /// Create a copy of this object (shallow copy created using MemberwiseClone)
  /// </summary>
  /// <returns>DTOBasic</returns>
  public DTOBasic Copy()
  {
    // All three properties are Guids, so this shallow copy shares no state with the source.
    return (DTOBasic)this.MemberwiseClone();
  }
  #endregion Implementation of IDTOBase
}

}
namespace Unique.DTO.Table.WorkFlowSiteAssoc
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
    // GUID is compared first. Two rows linking the same workflow and site, but with different GUID
    // values, do not match. A null argument throws NullReferenceException.
    if (first.GUID != second.GUID) return false;
         else if (first.WorkFlowGUID != second.WorkFlowGUID) return false;
         else if (first.SiteGUID != second.SiteGUID) return false;
         else return true;
    }
  }

  /// <summary>
  /// Typed query entry point for workflow and site link rows.
  /// </summary>
  public class Query: CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      // A fresh helper is created per call.
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
