/*
 * Maps rows of TCOSubMain to a DTOBasic object and offers that source's column names for building
 * queries. DTOBasic pairs each property with its column through two Column attributes, one read by
 * the NPoco-style mapper and one by the project's reflection utilities. SchemaDef repeats the
 * names as constants, and SchemaName repeats them as methods with optional table qualification.
 * Query specialises CommonQuery for DTOBasic and adds nothing of its own. The attributes, the
 * constants and the methods hold independent copies of each column name, so a rename must touch
 * all of them.
 */
namespace Unique.DTO.View.TCOSubMain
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
    /// Serializable lets the DTO pass through .NET serialization. ExplicitColumns, as in NPoco,
    /// maps only the properties carrying a Column attribute, so a new property without one is
    /// ignored by the mapper.
    /// </summary>
    [System.Serializable()]
    [TableOrViewAttribute("TCOSubMain")]
    [TableName("TCOSubMain")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both Column attributes must name the same column. The property name, such as
        /// TelephoneControlOfficerGrp below, is not what the database sees.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Telephone_Control_Officer_Grp")]
        [Unique.Utilities.DTO.Reflection.Column("Telephone_Control_Officer_Grp")]
        public string TelephoneControlOfficerGrp { get; set; }

        /// <summary>
        /// The only nullable Guid in this DTO, so the type admits a missing subscriber; test
        /// HasValue before reading Value.
        /// </summary>
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        public System.Nullable <System.Guid> SubscriberGUID { get; set; }

        [Unique.Lib.NPoco.Column("Last_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        public string LastName { get; set; }

        [Unique.Lib.NPoco.Column("First_Name")]
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        public string FirstName { get; set; }

        [Unique.Lib.NPoco.Column("Email_Address")]
        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        public string EmailAddress { get; set; }

        [Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        [Unique.Lib.NPoco.Column("Rank")]
        [Unique.Utilities.DTO.Reflection.Column("Rank")]
        public string Rank { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. That is enough here because every property is a
        /// string, Guid or nullable Guid, so editing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class SchemaDef
    {
        public const string TableOrViewName = "TCOSubMain";

        public const string FdGUID = "GUID";

        public const string FdTelephoneControlOfficerGrp = "Telephone_Control_Officer_Grp";

        public const string FdSubscriberGUID = "SubscriberGUID";

        public const string FdLastName = "Last_Name";

        public const string FdFirstName = "First_Name";

        public const string FdEmailAddress = "Email_Address";

        public const string FdContactPhoneNumber = "Contact_Phone_Number";

        public const string FdRank = "Rank";
    }

    /// <summary>
    /// Adds no members; its behaviour comes entirely from CommonQuery closed over DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TCOSubMain";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "TCOSubMain."+fieldName;
            }
            return fieldName;
        }

        public string FnTelephoneControlOfficerGrp(bool includeTableName = false)
        {
            var fieldName = "Telephone_Control_Officer_Grp";
            if (includeTableName)
            {
                fieldName = "TCOSubMain."+fieldName;
            }
            return fieldName;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var fieldName = "SubscriberGUID";
            if (includeTableName)
            {
                fieldName = "TCOSubMain."+fieldName;
            }
            return fieldName;
        }

        public string FnLastName(bool includeTableName = false)
        {
            var fieldName = "Last_Name";
            if (includeTableName)
            {
                fieldName = "TCOSubMain."+fieldName;
            }
            return fieldName;
        }

        public string FnFirstName(bool includeTableName = false)
        {
            var fieldName = "First_Name";
            if (includeTableName)
            {
                fieldName = "TCOSubMain."+fieldName;
            }
            return fieldName;
        }

        public string FnEmailAddress(bool includeTableName = false)
        {
            var fieldName = "Email_Address";
            if (includeTableName)
            {
                fieldName = "TCOSubMain."+fieldName;
            }
            return fieldName;
        }

        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            var fieldName = "Contact_Phone_Number";
            if (includeTableName)
            {
                fieldName = "TCOSubMain."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// FnRank(true) yields "TCOSubMain.Rank". The prefix is a literal copy of the view name,
        /// not taken from TableOrViewName().
        /// </summary>
        public string FnRank(bool includeTableName = false)
        {
            var fieldName = "Rank";
            if (includeTableName)
            {
                fieldName = "TCOSubMain."+fieldName;
            }
            return fieldName;
        }
    }
}
