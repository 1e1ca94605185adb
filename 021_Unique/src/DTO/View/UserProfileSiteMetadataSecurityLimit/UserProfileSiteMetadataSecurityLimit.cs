using System;
namespace Unique.DTO.View.UserProfileSiteMetadataSecurityLimit {
	/// <summary>
	/// This class is a data dictionary to hold view names in a compile
	/// time variable instead of a magic string in the code.
	/// </summary>
	public class SchemaDef {
		/// <summary>Name of their table or view UserProfileSiteMetadataSecurityLimit</summary>
		public const string TableOrViewName 			= "UserProfileSiteMetadataSecurityLimit";
		
		/// <summary>ProfileGUID UserProfileSiteMetadataSecurityLimit profile_GUID</summary>
		public const string FdProfileGUID 				= "ProfileGUID";
		/// <summary>SiteGUID UserProfileSiteMetadataSecurityLimit site_GUID</summary>
		public const string FdSiteGUID 					= "SiteGUID";
    }
}
namespace Unique.DTO.View.UserProfileSiteMetadataSecurityLimit {
    /// <summary>
    /// Returns at run time the same names that SchemaDef holds as constants. FnProfileGUID and
    /// FnSiteGUID must stay equal to FdProfileGUID, FdSiteGUID and the Column attributes on
    /// DTOBasic.
    /// </summary>
    public class SchemaName  {
        public string TableOrViewName() {  
            return "UserProfileSiteMetadataSecurityLimit";
        } 
		/// <summary>
		/// With includeTableName true this gives
		/// "UserProfileSiteMetadataSecurityLimit.ProfileGUID".
		/// </summary>
		public string FnProfileGUID( bool includeTableName = false ) {
			string fnName = "ProfileGUID";
			if(includeTableName){
				fnName = "UserProfileSiteMetadataSecurityLimit."+ fnName;
			}
			return fnName;
		}
        public string FnSiteGUID( bool includeTableName = false ) {
			string fnName = "SiteGUID";
			if(includeTableName){
				fnName = "UserProfileSiteMetadataSecurityLimit."+ fnName;
			}
			return fnName;
		}
    }
}

namespace Unique.DTO.View.UserProfileSiteMetadataSecurityLimit {
    /// <summary>
    /// Unlike the other views here, this DTO has no GUID property and does not implement GUIDField.
    /// A row holds only the two non-nullable Guids.
    /// </summary>
    [System.Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrView("UserProfileSiteMetadataSecurityLimit")]
    [Unique.Lib.NPoco.TableName("UserProfileSiteMetadataSecurityLimit")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase 
    {
        /// <summary>
        /// ProfileGUID is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
		[Unique.Lib.NPoco.Column("ProfileGUID")]
        public System.Guid ProfileGUID { get; set; }
        /// <summary>
        /// SiteGUID is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }
        /// <summary>
        /// Create a copy of this DTOBasic.
        /// </summary>
        /// <returns>DTOBasic with same data.</returns>
        public DTOBasic Copy() {
            // Both properties are Guid value types, so this shallow copy shares nothing with the
            // original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}

namespace Unique.DTO.View.UserProfileSiteMetadataSecurityLimit {
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        
    }
}
