using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlowTimeFrameAssoc
{
/// <summary>
/// Defines the database schema.
/// </summary>
[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView("WorkFlowTimeFrameAssoc")]
[TableName("WorkFlowTimeFrameAssoc")]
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
    // Every mapped property is a value type (two Guids and a byte), so this shallow copy shares no
    // state with the source. Changing the copy never changes the original.
    return (DTOBasic)this.MemberwiseClone();
  }
  #endregion Implementation of IDTOBase
}

}
namespace Unique.DTO.Table.WorkFlowTimeFrameAssoc
{
  /// <summary>
  /// Stateless holder for the field-by-field comparison. IsMatch is static, so no instance is
  /// needed.
  /// </summary>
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
    // Returns false at the first column that differs, checking GUID first. Neither argument may be
    // null, because reading a property of a null DTO throws NullReferenceException.
    if (first.GUID != second.GUID) return false;
         else if (first.WorkFlowGUID != second.WorkFlowGUID) return false;
         else if (first.TimeFrame != second.TimeFrame) return false;
         else return true;
    }
  }

  /// <summary>
  /// Typed query entry point for rows of this table.
  /// </summary>
  public class Query: CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Builds a new helper object on every call, so callers never share one instance.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
