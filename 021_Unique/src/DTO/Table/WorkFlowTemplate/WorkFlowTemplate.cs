using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlowTemplate
{
/// <summary>
/// Database Schema For Base View
/// </summary>
public class SchemaDef
{
	/// <summary>Table Name</summary>
	public const string TableOrViewName = "WorkFlowTemplate";

	#region Field Names

	/// <summary>
	/// GUID is not the key for this table. The primary key is the string column
	/// Work_Center_Template, so NPoco updates and deletes find a row by that text.
	/// </summary>
	public const string FdGUID = "GUID";
	/// <summary>
	/// The key is an nvarchar string. Comparisons in IsMatch are exact, so values that differ only
	/// in letter case count as different in code.
	/// </summary>
	public const string FdWorkCenterTemplate = "Work_Center_Template";
	public const string FdWorkCenterTemplateDescription = "Work_Center_Template_Description";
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
  	public string FnWorkCenterTemplate(bool includeTableName = false){ string  str = SchemaDef.FdWorkCenterTemplate; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	/// <summary>
  	/// FnWorkCenterTemplateDescription(true) gives
  	/// "WorkFlowTemplate.Work_Center_Template_Description".
  	/// </summary>
  	public string FnWorkCenterTemplateDescription(bool includeTableName = false){ string  str = SchemaDef.FdWorkCenterTemplateDescription; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  #endregion ITableFieldNameList
}
}
namespace Unique.DTO.Table.WorkFlowTemplate
{
/// <summary>
/// Defines the database schema.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("WorkFlowTemplate")]
[TableName("WorkFlowTemplate")]
[PrimaryKey("Work_Center_Template")]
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

 /// <summary/// database schema type: System.String db_processor_type:Nvarchar/>  

	    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
  
	    [Unique.Utilities.DTO.Reflection.Column(@"Work_Center_Template")]

  
	    [Column(@"Work_Center_Template")]

  

  
  public string WorkCenterTemplate {get;set;}

 /// <summary/// database schema type: System.String db_processor_type:Nvarchar/>  

	    [Unique.Utilities.DTO.Reflection.Column(@"Work_Center_Template_Description")]

  
	    [Column(@"Work_Center_Template_Description")]

  

  
  public string WorkCenterTemplateDescription {get;set;}

  #endregion Public Properties
  #region Implementation of IDTOBase

  /// <summary>
  /// Create a copy of this object (shallow copy created using MemberwiseClone)
  /// </summary>
  /// <returns>DTOBasic</returns>
  public DTOBasic Copy()
  {
    // The strings are shared by reference, but .NET strings are immutable, so neither object can
    // change the other's text.
    return (DTOBasic)this.MemberwiseClone();
  }
  #endregion Implementation of IDTOBase
}

}
namespace Unique.DTO.Table.WorkFlowTemplate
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
    // String columns use ==, which is ordinal and case-sensitive: "A" and "a" differ, and two
    // nulls match. Stops at the first mismatch. A null DTO argument throws NullReferenceException.
    if (first.GUID != second.GUID) return false;
         else if (first.WorkCenterTemplate != second.WorkCenterTemplate) return false;
         else if (first.WorkCenterTemplateDescription != second.WorkCenterTemplateDescription) return false;
         else return true;
    }
  }

  /// <summary>
  /// Typed query entry point for template rows.
  /// </summary>
  public class Query: CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      // Returns a new helper on each call.
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
