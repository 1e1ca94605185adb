using System;
namespace Unique.DTO.View.UserLookupActiveUser {
	/// <summary>
	/// This class is a data dictionary to hold view names in a compile
	/// time variable instead of a magic string in the code.
	/// </summary>
	public class SchemaDef {
		/// <summary>Name of their table or view UserLookupActiveUser</summary>
		public const string TableOrViewName 			= "UserLookupActiveUser";
		
		/// <summary>GUID UserLookupActiveUser USER_GUID</summary>
		public const string FdGUID 						= "GUID";
		/// <summary>EmailAddress UserLookupActiveUser EmailAddress</summary>
		public const string FdEmailAddress 				= "Email_Address";
		/// <summary>UserName UserLookupActiveUser UserName</summary>
		public const string FdUserName 					= "User_Name";
    }
}
namespace Unique.DTO.View.UserLookupActiveUser {
    /// <summary>
    /// Run-time counterpart of SchemaDef. Each method must return the same text as its Fd constant
    /// and the Column attribute on DTOBasic: FdEmailAddress is "Email_Address", not "EmailAddress".
    /// </summary>
    public class SchemaName  {
        public string TableOrViewName() {  
            return "UserLookupActiveUser";
        } 
		/// <summary>
		/// VendorImportCallDetailAll and UserListBySiteAndProfile also have a GUID column. Pass
		/// true when joining either of them so the name is not ambiguous.
		/// </summary>
		public string FnGUID( bool includeTableName = false ) {
			string fnName = "GUID";
			if(includeTableName){
				fnName = "UserLookupActiveUser."+ fnName;
			}
			return fnName;
		}
        public string FnEmailAddress( bool includeTableName = false ) {
			string fnName = "Email_Address";
			if(includeTableName){
				fnName = "UserLookupActiveUser."+ fnName;
			}
			return fnName;
		}
        public string FnUserName( bool includeTableName = false ) {
			string fnName = "User_Name";
			if(includeTableName){
				fnName = "UserLookupActiveUser."+ fnName;
			}
			return fnName;
		}
    }
}

namespace Unique.DTO.View.UserLookupActiveUser {
    /// <summary>
    /// ExplicitColumns limits NPoco to properties carrying its Column attribute. GUIDField is
    /// implemented through the GUID property.
    /// </summary>
    [System.Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrView("UserLookupActiveUser")]
    [Unique.Lib.NPoco.TableName("UserLookupActiveUser")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase ,
	Unique.CoreBase.DTO.GUIDField 
    {
        /// <summary>
        /// GUID is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// EmailAddress is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
		[Unique.Lib.NPoco.Column("Email_Address")]
        public string EmailAddress { get; set; }
        /// <summary>
        /// UserName is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("User_Name")]
		[Unique.Lib.NPoco.Column("User_Name")]
        public string UserName { get; set; }
        /// <summary>
        /// Create a copy of this DTOBasic.
        /// </summary>
        /// <returns>DTOBasic with same data.</returns>
        public DTOBasic Copy() {
            // Shallow copy. It is independent of the original because the fields are a Guid and
            // immutable strings.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}

namespace Unique.DTO.View.UserLookupActiveUser {
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        
    }
}
