/*
 * Maps rows of the StandardReportEmail table to DTOBasic. Each row holds contact text fields and
 * five misc text fields, and refers to a report through StandardReportMainGUID. SchemaDef lists
 * the column names as constants that the reflection and NPoco attributes read, and SchemaName
 * returns the same names from methods that can prefix the table. Compare.IsMatch walks every field
 * in order, DTOBasic.Copy gives a shallow duplicate and Query.GetHelper builds a helper typed on
 * DTOBasic and SchemaName. The classes share nothing but the column-name strings, which have to
 * match in all three places.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Utilities;
using Constants = Unique.DTO.Table.StandardReportEmail;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardReportEmail
{
    public class SchemaDef //read only names
    {
        public const string TableOrViewName = "StandardReportEmail";

        public const string FdGUID = "GUID";
        public const string FdStandardReportMainGUID = "StandardReportMainGUID";
        /// <summary>
        /// Column names use underscores and differ from the property names, for example
        /// Contact_First_Name for ContactFirstName. Code that builds SQL has to use these strings,
        /// not the property names.
        /// </summary>
        public const string FdContactFirstName = "Contact_First_Name";
        public const string FdContactLastName = "Contact_Last_Name";
        public const string FdContactPrimaryNumber = "Contact_Primary_Number";
        public const string FdEmailAddress = "Email_Address";
        public const string FdContactAlternateNumber = "Contact_Alternate_Number";
        /// <summary>
        /// The five misc columns carry the suffixes _1 to _5 and map in that order to
        /// StandardReportEmailMisc1 to StandardReportEmailMisc5.
        /// </summary>
        public const string FdStandardReportEmailMisc1 = "Standard_Report_Email_Misc_1";
        public const string FdStandardReportEmailMisc2 = "Standard_Report_Email_Misc_2";
        public const string FdStandardReportEmailMisc3 = "Standard_Report_Email_Misc_3";
        public const string FdStandardReportEmailMisc4 = "Standard_Report_Email_Misc_4";
        public const string FdStandardReportEmailMisc5 = "Standard_Report_Email_Misc_5";

    }

    public class SchemaName //read only names
    {
        public string TableOrViewName() { return "StandardReportEmail"; }
        /// <summary>
        /// Each method returns its column name, prefixed with "StandardReportEmail." when
        /// includeTableName is true; FnEmailAddress(true) gives
        /// "StandardReportEmail.Email_Address". The literals duplicate SchemaDef, so a renamed
        /// column has to be changed in both.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnStandardReportMainGUID(bool includeTableName = false) { string name = "StandardReportMainGUID"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnContactFirstName(bool includeTableName = false) { string name = "Contact_First_Name"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnContactLastName(bool includeTableName = false) { string name = "Contact_Last_Name"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnContactPrimaryNumber(bool includeTableName = false) { string name = "Contact_Primary_Number"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnEmailAddress(bool includeTableName = false) { string name = "Email_Address"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnContactAlternateNumber(bool includeTableName = false) { string name = "Contact_Alternate_Number"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnStandardReportEmailMisc1(bool includeTableName = false) { string name = "Standard_Report_Email_Misc_1"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnStandardReportEmailMisc2(bool includeTableName = false) { string name = "Standard_Report_Email_Misc_2"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnStandardReportEmailMisc3(bool includeTableName = false) { string name = "Standard_Report_Email_Misc_3"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnStandardReportEmailMisc4(bool includeTableName = false) { string name = "Standard_Report_Email_Misc_4"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }
        public string FnStandardReportEmailMisc5(bool includeTableName = false) { string name = "Standard_Report_Email_Misc_5"; if (includeTableName) { name = "StandardReportEmail." + name; }; return name; }

    }

    /// <summary>
    /// Both attribute sets must list the same columns. Under ExplicitColumns, a property lacking an
    /// NPoco Column attribute is left out of reads and writes.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView(Constants.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Constants.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Utilities.DTO.Reflection.PrimaryKey][Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdGUID)][NPoco.Column(Constants.SchemaDef.FdGUID)]public Guid GUID { get; set; }
        /// <summary>
        /// StandardReportMainGUID is a non-nullable Guid, so an unset value is Guid.Empty rather
        /// than null.
        /// </summary>
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportMainGUID)][NPoco.Column(Constants.SchemaDef.FdStandardReportMainGUID)]public Guid StandardReportMainGUID { get; set; }
        /// <summary>
        /// All contact and misc fields are plain strings that may be null, and the class applies no
        /// format or length rules to them.
        /// </summary>
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdContactFirstName)][NPoco.Column(Constants.SchemaDef.FdContactFirstName)]public string ContactFirstName { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdContactLastName)][NPoco.Column(Constants.SchemaDef.FdContactLastName)]public string ContactLastName { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdContactPrimaryNumber)][NPoco.Column(Constants.SchemaDef.FdContactPrimaryNumber)]public string ContactPrimaryNumber { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdEmailAddress)][NPoco.Column(Constants.SchemaDef.FdEmailAddress)]public string EmailAddress { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdContactAlternateNumber)][NPoco.Column(Constants.SchemaDef.FdContactAlternateNumber)]public string ContactAlternateNumber { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportEmailMisc1)][NPoco.Column(Constants.SchemaDef.FdStandardReportEmailMisc1)]public string StandardReportEmailMisc1 { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportEmailMisc2)][NPoco.Column(Constants.SchemaDef.FdStandardReportEmailMisc2)]public string StandardReportEmailMisc2 { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportEmailMisc3)][NPoco.Column(Constants.SchemaDef.FdStandardReportEmailMisc3)]public string StandardReportEmailMisc3 { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportEmailMisc4)][NPoco.Column(Constants.SchemaDef.FdStandardReportEmailMisc4)]public string StandardReportEmailMisc4 { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportEmailMisc5)][NPoco.Column(Constants.SchemaDef.FdStandardReportEmailMisc5)]public string StandardReportEmailMisc5 { get; set; }

        /// <summary>
        /// MemberwiseClone copies the two Guids and shares the ten string references, which is
        /// enough because strings are immutable.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }


    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Checks run in declaration order and stop at the first mismatch. Comparisons are
            // ordinal and case-sensitive, so "ABC" and "abc" in ContactLastName make the rows
            // differ, and a null field matches only null, not an empty string. A null argument
            // throws NullReferenceException.
            if (first.GUID != second.GUID) return false;
            if (first.StandardReportMainGUID != second.StandardReportMainGUID) return false;
            if (first.ContactFirstName != second.ContactFirstName) return false;
            if (first.ContactLastName != second.ContactLastName) return false;
            if (first.ContactPrimaryNumber != second.ContactPrimaryNumber) return false;
            if (first.EmailAddress != second.EmailAddress) return false;
            if (first.ContactAlternateNumber != second.ContactAlternateNumber) return false;
            // The misc fields are compared position by position, so the same value in Misc1 on one
            // row and Misc2 on the other is a mismatch.
            if (first.StandardReportEmailMisc1 != second.StandardReportEmailMisc1) return false;
            if (first.StandardReportEmailMisc2 != second.StandardReportEmailMisc2) return false;
            if (first.StandardReportEmailMisc3 != second.StandardReportEmailMisc3) return false;
            if (first.StandardReportEmailMisc4 != second.StandardReportEmailMisc4) return false;
            if (first.StandardReportEmailMisc5 != second.StandardReportEmailMisc5) return false;
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        new public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new InstanceTableQuery is created on each call, pairing DTOBasic with this file's
            // SchemaName.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}   //end of namespace
