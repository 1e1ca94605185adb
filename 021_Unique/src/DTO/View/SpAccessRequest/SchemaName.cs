/*
 * Maps the SpAccessRequest view for the data layer in three parts. SchemaName returns each column
 * name as a string, optionally prefixed with the view name for use in qualified SQL. DTOBasic is
 * the row object: each property carries two attributes naming the same column, one from the NPoco
 * library and one from the utilities reflection namespace, alongside class-level table attributes.
 * Query binds the shared CommonQuery generic to DTOBasic, so callers can query this view without
 * restating the type. The column strings repeat across SchemaDef, SchemaName and the attributes,
 * and they must stay in step.
 */
using System;
using System.ComponentModel.DataAnnotations;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
// use self - define
using TableOrViewName=Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using ColumnName=Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.SpAccessRequest
{
	/// <summary>
	/// Its methods are instance members, so a caller needs an instance, and since the class has no
	/// fields one instance serves for every name.
	/// </summary>
	public class SchemaName
	{

        /// <summary>
        /// Returns the bare view name, the same text every Fn method below hard-codes as its
        /// prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "SpAccessRequest";
        }
        /// <summary>
        /// Each Fn method works the same way: it starts from the bare column name and prepends the
        /// view name and a dot only when includeTableName is true. FnGUID() gives "GUID" and
        /// FnGUID(true) gives "SpAccessRequest.GUID". No quoting or bracketing is added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {            
            string retVal = "GUID";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {            
            string retVal = "SiteGUID";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {            
            string retVal = "OrganizationGUID";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        /// <summary>
        /// Column names with underscores differ from the property names: FnUserName(true) returns
        /// "SpAccessRequest.User_Name", while the matching DTOBasic property is UserName.
        /// </summary>
        public string FnUserName(bool includeTableName = false)
        {            
            string retVal = "User_Name";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnFirstName(bool includeTableName = false)
        {            
            string retVal = "First_Name";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnLastName(bool includeTableName = false)
        {            
            string retVal = "Last_Name";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnEmailAddress(bool includeTableName = false)
        {            
            string retVal = "Email_Address";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnAuthorized(bool includeTableName = false)
        {            
            string retVal = "Authorized";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnAccountType(bool includeTableName = false)
        {            
            string retVal = "Account_Type";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnDateAdded(bool includeTableName = false)
        {            
            string retVal = "Date_Added";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnIsPortalAdministrator(bool includeTableName = false)
        {            
            string retVal = "Is_Portal_Administrator";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnCertificateUserName(bool includeTableName = false)
        {            
            string retVal = "Certificate_User_Name";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnCertificateEDIPI(bool includeTableName = false)
        {            
            string retVal = "Certificate_EDIPI";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
        public string FnCustomerCode(bool includeTableName = false)
        {            
            string retVal = "Customer_Code";
            if (includeTableName == true) retVal = "SpAccessRequest." + retVal;
            return retVal;
        }
    }


    /// <summary>
    /// Row object for the view. TableName and TableOrView both name SpAccessRequest and
    /// ExplicitColumns is set, so each property is tagged with its column explicitly rather than by
    /// its own name, which differs for underscored columns such as User_Name.
    /// </summary>
    [Serializable]
    [TableName("SpAccessRequest")]
    [ExplicitColumns]
    [TableOrView("SpAccessRequest")]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Lib.NPoco.Column("GUID")]
        [ColumnName("GUID")]
        public System.Guid GUID { get; set; }
		[Unique.Lib.NPoco.Column("SiteGUID")]
        [ColumnName("SiteGUID")]
        public System.Guid SiteGUID { get; set; }
		/// <summary>
		/// Nullable, unlike GUID and SiteGUID: a new instance starts with null here but Guid.Empty
		/// in those two.
		/// </summary>
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
        [ColumnName("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
		[Unique.Lib.NPoco.Column("User_Name")]
        [ColumnName("User_Name")]
        public string UserName { get; set; }
		[Unique.Lib.NPoco.Column("First_Name")]
        [ColumnName("First_Name")]
        public string FirstName { get; set; }
		[Unique.Lib.NPoco.Column("Last_Name")]
        [ColumnName("Last_Name")]
        public string LastName { get; set; }
		[Unique.Lib.NPoco.Column("Email_Address")]
        [ColumnName("Email_Address")]
        public string EmailAddress { get; set; }
		/// <summary>
		/// A nullable bool with three states (true, false or null), whereas IsPortalAdministrator
		/// below is a plain bool that defaults to false.
		/// </summary>
		[Unique.Lib.NPoco.Column("Authorized")]
        [ColumnName("Authorized")]
        public bool? Authorized { get; set; }
		/// <summary>
		/// Stored as a byte, so only values from 0 to 255 fit.
		/// </summary>
		[Unique.Lib.NPoco.Column("Account_Type")]
        [ColumnName("Account_Type")]
        public byte AccountType { get; set; }
		[Unique.Lib.NPoco.Column("Date_Added")]
        [ColumnName("Date_Added")]
        public System.DateTime DateAdded { get; set; }
		[Unique.Lib.NPoco.Column("Is_Portal_Administrator")]
        [ColumnName("Is_Portal_Administrator")]
        public bool IsPortalAdministrator { get; set; }
		[Unique.Lib.NPoco.Column("Certificate_User_Name")]
        [ColumnName("Certificate_User_Name")]
        public string CertificateUserName { get; set; }
		[Unique.Lib.NPoco.Column("Certificate_EDIPI")]
        [ColumnName("Certificate_EDIPI")]
        public string CertificateEDIPI { get; set; }
		[Unique.Lib.NPoco.Column("Customer_Code")]
        [ColumnName("Customer_Code")]
        public string CustomerCode { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type, nullable value
        /// type or string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }



    /// <summary>
    /// Adds no members; it fixes CommonQuery's type argument to this view's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
