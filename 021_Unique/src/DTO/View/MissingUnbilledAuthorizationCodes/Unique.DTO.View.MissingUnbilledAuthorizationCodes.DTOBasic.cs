/*
 * Describes the MissingUnbilledAuthorizationCodes view in three ways. SchemaDef constants and
 * SchemaName methods supply names for building SQL text, and DTOBasic maps each row to an object.
 * Each column string is repeated in all three places, and twice more in the attributes of its
 * property, so renaming a column means editing every copy.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.MissingUnbilledAuthorizationCodes
{
	public class SchemaDef
  {
  	public const string TableOrViewName		= "MissingUnbilledAuthorizationCodes";
  	public const string FdTotalCount		= "Total_Count";
  	public const string FdSiteGUID		= "SiteGUID";
  	public const string FdAuthorizationCode		= "Authorization_Code";
  }
  
  public class SchemaName
  {
  	public string TableOrViewName() { return "MissingUnbilledAuthorizationCodes"; }
  	/// <summary>
  	/// When includeTableName is true the view name is prefixed, so FnTotalCount(true) gives
  	/// "MissingUnbilledAuthorizationCodes.Total_Count" and FnTotalCount() gives "Total_Count".
  	/// </summary>
  	public string FnTotalCount(bool includeTableName = false) { string name = "Total_Count";  return includeTableName ?  "MissingUnbilledAuthorizationCodes." + name : name;  }
  	public string FnSiteGUID(bool includeTableName = false) { string name = "SiteGUID";  return includeTableName ?  "MissingUnbilledAuthorizationCodes." + name : name;  }
  	public string FnAuthorizationCode(bool includeTableName = false) { string name = "Authorization_Code";  return includeTableName ?  "MissingUnbilledAuthorizationCodes." + name : name;  }
  }

	/// <summary>
	/// Represents the DTO for the MissingUnbilledAuthorizationCodes table.
	/// </summary>
	[Serializable]
    [TableOrView("MissingUnbilledAuthorizationCodes")]
  	[Unique.Lib.NPoco.TableName("MissingUnbilledAuthorizationCodes")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
  		/// <summary>
  		/// Each property carries two Column attributes, the unqualified one and the NPoco one, and
  		/// both strings must match the view's column exactly.
  		/// </summary>
  		[Column("Total_Count")]
        [Unique.Lib.NPoco.Column("Total_Count")]
		public System.Int32? TotalCount { get; set; }  
		[Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID { get; set; }  
		[Column("Authorization_Code")]
        [Unique.Lib.NPoco.Column("Authorization_Code")]
		public string AuthorizationCode { get; set; }  
                
		/// <summary>
		/// Makes a copy of this DTO instance.
		/// </summary>
		public DTOBasic Copy()
		{
			// Every property is a string or a value type, so this shallow copy shares no mutable
			// state with the original.
			return MemberwiseClone() as DTOBasic;
		}
    }
}
