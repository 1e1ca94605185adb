/*
 * Describes the BillingAccountByAuthCode view as column-name constants, SchemaName methods that
 * return those names with an optional view-name prefix, and DTOBasic, a row object mapped to the
 * four columns. Query uses DTOBasic through CommonQuery<DTOBasic>. DTOBasic implements GUIDField
 * alongside IDTOBase.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco; 

namespace Unique.DTO.View.BillingAccountByAuthCode
{
	public class SchemaDef
{
	public const string TableOrViewName = "BillingAccountByAuthCode";
	public const string FdGUID = "GUID";
	public const string FdAccountNumber = "Account_Number";
	public const string FdAuthCodeGUID = "AuthCodeGUID";
	public const string FdAuthorizationCode = "Authorization_Code";
}

	public class SchemaName
	{
		public string TableOrViewName()
		{
		    return "BillingAccountByAuthCode";
    	}
		
		/// <summary>
		/// For example, FnGUID(true) returns "BillingAccountByAuthCode.GUID", which keeps the
		/// column unambiguous when a joined view also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var dataField = "GUID";
				
			if (includeTableName)
				dataField = "BillingAccountByAuthCode." + dataField;

			return dataField;
		}

		
		public string FnAccountNumber(bool includeTableName = false)
		{
			var dataField = "Account_Number";
				
			if (includeTableName)
				dataField = "BillingAccountByAuthCode." + dataField;

			return dataField;
		}

		
		public string FnAuthCodeGUID(bool includeTableName = false)
		{
			var dataField = "AuthCodeGUID";
				
			if (includeTableName)
				dataField = "BillingAccountByAuthCode." + dataField;

			return dataField;
		}

		
		public string FnAuthorizationCode(bool includeTableName = false)
		{
			var dataField = "Authorization_Code";
				
			if (includeTableName)
				dataField = "BillingAccountByAuthCode." + dataField;

			return dataField;
		}

	}
		
	[Serializable]
	[TableOrView("BillingAccountByAuthCode")]
	[Unique.Lib.NPoco.TableName("BillingAccountByAuthCode")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
 
		
        /// <summary>
        /// Nullable, so a null AuthCodeGUID in the view maps to null here, while GUID itself is a
        /// non-nullable Guid.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("AuthCodeGUID")]
        [Unique.Lib.NPoco.Column("AuthCodeGUID")]
        public Guid? AuthCodeGUID { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Authorization_Code")]
        [Unique.Lib.NPoco.Column("Authorization_Code")]
        public string AuthorizationCode { get; set; }
 
        /// <summary>
        /// Makes a shallow copy. All four properties are Guid, Guid? or string, so the copy shares
        /// no mutable state with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
	public class Query : CommonQuery<DTOBasic> 
	{}
}
