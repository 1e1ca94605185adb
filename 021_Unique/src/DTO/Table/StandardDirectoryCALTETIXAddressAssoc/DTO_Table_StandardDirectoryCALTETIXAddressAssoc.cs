/*
 * Maps rows of the StandardDirectoryCALTETIXAddressAssoc table to DTOBasic objects and supplies
 * its column names in two forms: SchemaDef constants, which the mapping attributes read, and
 * SchemaName methods, which can prefix a name with the table. Compare.IsMatch compares two rows,
 * Copy duplicates one and Query.GetHelper returns a helper typed on DTOBasic and SchemaName. These
 * classes share no state; only the column-name strings tie them together, so those strings have to
 * agree everywhere.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Utilities;
using Constants = Unique.DTO.Table.StandardDirectoryCALTETIXAddressAssoc;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardDirectoryCALTETIXAddressAssoc
{
    /// <summary>
    /// Each row holds both CALTETIXAddressGUID and the CALTETIXAddressID text alongside SwitchGUID. Changing
    /// one without the other leaves them describing different addresses, and IsMatch checks all of
    /// them.
    /// </summary>
    public class SchemaDef //read only names
    {
        public const string TableOrViewName = "StandardDirectoryCALTETIXAddressAssoc";

        public const string FdGUID = "GUID";
        public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
        public const string FdCALTETIXAddressGUID = "CALTETIXAddressGUID";
        public const string FdCALTETIXAddressID = "CALTETIXAddressID";
        public const string FdSwitchGUID = "SwitchGUID";

    }

    public class SchemaName //read only names
    {
        public string TableOrViewName() { return "StandardDirectoryCALTETIXAddressAssoc"; }
        /// <summary>
        /// With includeTableName true, the table name and a dot are prefixed, so FnGUID(true) gives
        /// "StandardDirectoryCALTETIXAddressAssoc.GUID" and FnGUID() gives "GUID". These literals
        /// repeat the SchemaDef constants and have to stay equal to them.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "StandardDirectoryCALTETIXAddressAssoc." + name; }; return name; }
        public string FnStandardDirectoryGUID(bool includeTableName = false) { string name = "StandardDirectoryGUID"; if (includeTableName) { name = "StandardDirectoryCALTETIXAddressAssoc." + name; }; return name; }
        public string FnCALTETIXAddressGUID(bool includeTableName = false) { string name = "CALTETIXAddressGUID"; if (includeTableName) { name = "StandardDirectoryCALTETIXAddressAssoc." + name; }; return name; }
        public string FnCALTETIXAddressID(bool includeTableName = false) { string name = "CALTETIXAddressID"; if (includeTableName) { name = "StandardDirectoryCALTETIXAddressAssoc." + name; }; return name; }
        public string FnSwitchGUID(bool includeTableName = false) { string name = "SwitchGUID"; if (includeTableName) { name = "StandardDirectoryCALTETIXAddressAssoc." + name; }; return name; }

    }

    /// <summary>
    /// Two parallel attribute sets serve the Utilities reflection layer and NPoco. Under
    /// ExplicitColumns only properties with a Column attribute are mapped, so a new property needs
    /// both Column attributes. The NPoco key is the literal "GUID", matching SchemaDef.FdGUID.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView(Constants.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Constants.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Utilities.DTO.Reflection.PrimaryKey][Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdGUID)][NPoco.Column(Constants.SchemaDef.FdGUID)]public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardDirectoryGUID)][NPoco.Column(Constants.SchemaDef.FdStandardDirectoryGUID)]public Guid StandardDirectoryGUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdCALTETIXAddressGUID)][NPoco.Column(Constants.SchemaDef.FdCALTETIXAddressGUID)]public Guid CALTETIXAddressGUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdCALTETIXAddressID)][NPoco.Column(Constants.SchemaDef.FdCALTETIXAddressID)]public string CALTETIXAddressID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdSwitchGUID)][NPoco.Column(Constants.SchemaDef.FdSwitchGUID)]public Guid SwitchGUID { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, which is enough here because every property is a
        /// Guid or an immutable string.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }


    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Fields are checked in declaration order and the first difference returns false. Both
            // arguments must be non-null. CALTETIXAddressID uses ordinal, case-sensitive equality,
            // and null equals only null.
            if (first.GUID != second.GUID) return false;
            if (first.StandardDirectoryGUID != second.StandardDirectoryGUID) return false;
            if (first.CALTETIXAddressGUID != second.CALTETIXAddressGUID) return false;
            if (first.CALTETIXAddressID != second.CALTETIXAddressID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        new public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}   //end of namespace
