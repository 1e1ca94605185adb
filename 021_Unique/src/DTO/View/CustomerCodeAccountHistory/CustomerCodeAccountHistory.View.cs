/*
 * Describes the CustomerCodeAccountHistory view for data access. SchemaName returns each column
 * name, optionally prefixed with the view name, and DTOBasic is the row object whose Column
 * attributes tie its properties to those columns; Query reads rows of DTOBasic through the shared
 * CommonQuery base. Column names here are given by methods rather than by a constants class. Each
 * name is written out separately in the method and in both attributes, so a change must be made in
 * every place.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CustomerCodeAccountHistory
{
    /// <summary>
    /// Has no fields, so every instance answers alike. Each method returns its column's name; with
    /// includeTableName true it prefixes "CustomerCodeAccountHistory." for use where the column
    /// must be qualified.
    /// </summary>
    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "CustomerCodeAccountHistory";
        }
        /// <summary>
        /// FnGUID() returns "GUID" and FnGUID(true) returns "CustomerCodeAccountHistory.GUID".
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The literals keep the view's underscores even though the method names drop them:
        /// FnCustomerCode() returns "Customer_Code".
        /// </summary>
        public String FnCustomerCode(Boolean includeTableName = false)
        {
            var fieldName = "Customer_Code";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnCustomerName(Boolean includeTableName = false)
        {
            var fieldName = "Customer_Name";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPrimaryContactNumber(Boolean includeTableName = false)
        {
            var fieldName = "Primary_Contact_Number";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnEmailAddress(Boolean includeTableName = false)
        {
            var fieldName = "Email_Address";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnSite(Boolean includeTableName = false)
        {
            var fieldName = "Site";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// SiteGUID sits beside Site, a string name column; the DTOBasic property for it is
        /// nullable.
        /// </summary>
        public String FnSiteGUID(Boolean includeTableName = false)
        {
            var fieldName = "SiteGUID";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnAccountNumber(Boolean includeTableName = false)
        {
            var fieldName = "Account_Number";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnOrganizationName(Boolean includeTableName = false)
        {
            var fieldName = "Organization_Name";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnOrganizationPath(Boolean includeTableName = false)
        {
            var fieldName = "Organization_Path";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Billing_Start_Date and Billing_End_Date map to nullable DateTime properties in DTOBasic;
        /// only the name is returned here, with no formatting.
        /// </summary>
        public String FnBillingStartDate(Boolean includeTableName = false)
        {
            var fieldName = "Billing_Start_Date";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnBillingEndDate(Boolean includeTableName = false)
        {
            var fieldName = "Billing_End_Date";
            if (includeTableName)
            {
                fieldName = "CustomerCodeAccountHistory" + "." + fieldName;
            }
            return fieldName;
        }
    }
    /// <summary>
    /// One row of the view. ExplicitColumns confines the mapper to properties with a
    /// Unique.Lib.NPoco Column attribute. Serializable requires every field to be serializable,
    /// which holds because each property is a value type, a nullable value type or a string.
    /// </summary>
    [Serializable]
    [TableOrView("CustomerCodeAccountHistory")]
    [TableName("CustomerCodeAccountHistory")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Model
        /// <summary>
        /// GUID is the only non-nullable property; each of the others may be null.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Both Column attributes must carry the same name that SchemaName.FnCustomerCode returns,
        /// or the two mappings and the name methods disagree.
        /// </summary>
        [Unique.Lib.NPoco.Column("Customer_Code")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        public String CustomerCode { get; set; }
        [Unique.Lib.NPoco.Column("Customer_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Name")]
        public String CustomerName { get; set; }
        [Unique.Lib.NPoco.Column("Primary_Contact_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Primary_Contact_Number")]
        public String PrimaryContactNumber { get; set; }
        [Unique.Lib.NPoco.Column("Email_Address")]
        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        public String EmailAddress { get; set; }
        [Unique.Lib.NPoco.Column("Site")]
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        public String Site { get; set; }
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }
        [Unique.Lib.NPoco.Column("Account_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        public String AccountNumber { get; set; }
        [Unique.Lib.NPoco.Column("Organization_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        public String OrganizationName { get; set; }
        [Unique.Lib.NPoco.Column("Organization_Path")]
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        public String OrganizationPath { get; set; }
        /// <summary>
        /// DateTime? can hold null as well as a date; unset, it is null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        public DateTime? BillingStartDate { get; set; }
        /// <summary>
        /// An unset BillingEndDate is null; nothing in this class checks it against
        /// BillingStartDate.
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        public DateTime? BillingEndDate { get; set; }
        #endregion Model
        #region Copy
        /// <summary>
        /// A shallow copy is independent here, because every property is a value type, a nullable
        /// value type or an immutable string.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
        #endregion // Copy
    }
    /// <summary>
    /// Declares nothing itself; it fixes CommonQuery's type argument to this namespace's DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
