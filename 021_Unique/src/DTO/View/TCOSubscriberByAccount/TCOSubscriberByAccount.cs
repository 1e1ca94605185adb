/*
 * Describes the TCOSubscriberByAccount source for data access. DTOBasic is the row shape the
 * mapper fills from the columns named in its attributes, and Query inherits all querying from
 * CommonQuery for that type. SchemaDef and SchemaName give the same column names as constants and
 * as optionally table-qualified strings. Nothing here holds shared state or needs calls in a
 * particular order. Each column name is written out separately in the two Column attributes, the
 * constant and the Fn method, so they stay consistent only if edited together.
 */
namespace Unique.DTO.View.TCOSubscriberByAccount
{
    using Lib.NPoco;
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.Xml.Serialization;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    /// <summary>
    /// With ExplicitColumns, as NPoco uses it, only properties that carry a Column attribute take
    /// part in mapping. The TableName and TableOrViewAttribute values must both match
    /// SchemaDef.TableOrViewName.
    /// </summary>
    [System.Serializable()]
    [TableOrViewAttribute("TCOSubscriberByAccount")]
    [TableName("TCOSubscriberByAccount")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// BillingAccountGUID and GUID are both non-nullable Guids, so a DTO always holds a value
        /// for each and cannot express that one is absent.
        /// </summary>
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }

        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// The column is spelled "Telephone_Control_Officer", without the "_Grp" suffix of the
        /// similarly named column in TCOSubMain. The two names are not interchangeable in SQL.
        /// </summary>
        [Unique.Lib.NPoco.Column("Telephone_Control_Officer")]
        [Unique.Utilities.DTO.Reflection.Column("Telephone_Control_Officer")]
        public string TelephoneControlOfficer { get; set; }

        [Unique.Lib.NPoco.Column("First_Name")]
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        public string FirstName { get; set; }

        [Unique.Lib.NPoco.Column("Last_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        public string LastName { get; set; }

        [Unique.Lib.NPoco.Column("Email_Address")]
        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        public string EmailAddress { get; set; }

        [Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        /// <summary>
        /// A plain bool, so the property has only true or false and no third state for an unknown
        /// flag.
        /// </summary>
        [Unique.Lib.NPoco.Column("Is_Portal_Administrator")]
        [Unique.Utilities.DTO.Reflection.Column("Is_Portal_Administrator")]
        public bool IsPortalAdministrator { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. Since all properties are strings, Guids or bools, the
        /// copy and the original can be edited independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class SchemaDef
    {
        public const string TableOrViewName = "TCOSubscriberByAccount";

        public const string FdBillingAccountGUID = "BillingAccountGUID";

        public const string FdGUID = "GUID";

        public const string FdTelephoneControlOfficer = "Telephone_Control_Officer";

        public const string FdFirstName = "First_Name";

        public const string FdLastName = "Last_Name";

        public const string FdEmailAddress = "Email_Address";

        public const string FdContactPhoneNumber = "Contact_Phone_Number";

        public const string FdIsPortalAdministrator = "Is_Portal_Administrator";
    }

    /// <summary>
    /// No members of its own; behaviour comes from CommonQuery closed over DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TCOSubscriberByAccount";
        }

        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            var fieldName = "BillingAccountGUID";
            if (includeTableName)
            {
                fieldName = "TCOSubscriberByAccount."+fieldName;
            }
            return fieldName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "TCOSubscriberByAccount."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// FnTelephoneControlOfficer(true) gives
        /// "TCOSubscriberByAccount.Telephone_Control_Officer"; the default gives the bare column.
        /// </summary>
        public string FnTelephoneControlOfficer(bool includeTableName = false)
        {
            var fieldName = "Telephone_Control_Officer";
            if (includeTableName)
            {
                fieldName = "TCOSubscriberByAccount."+fieldName;
            }
            return fieldName;
        }

        public string FnFirstName(bool includeTableName = false)
        {
            var fieldName = "First_Name";
            if (includeTableName)
            {
                fieldName = "TCOSubscriberByAccount."+fieldName;
            }
            return fieldName;
        }

        public string FnLastName(bool includeTableName = false)
        {
            var fieldName = "Last_Name";
            if (includeTableName)
            {
                fieldName = "TCOSubscriberByAccount."+fieldName;
            }
            return fieldName;
        }

        public string FnEmailAddress(bool includeTableName = false)
        {
            var fieldName = "Email_Address";
            if (includeTableName)
            {
                fieldName = "TCOSubscriberByAccount."+fieldName;
            }
            return fieldName;
        }

        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            var fieldName = "Contact_Phone_Number";
            if (includeTableName)
            {
                fieldName = "TCOSubscriberByAccount."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Same pattern as the other Fn methods. The view-name prefix is a literal here, so
        /// renaming the view means editing every method as well as TableOrViewName().
        /// </summary>
        public string FnIsPortalAdministrator(bool includeTableName = false)
        {
            var fieldName = "Is_Portal_Administrator";
            if (includeTableName)
            {
                fieldName = "TCOSubscriberByAccount."+fieldName;
            }
            return fieldName;
        }
    }
}
