/*
 * Describes the CommandingOfficer table in three forms. SchemaDef holds the table and column names
 * as constants, and SchemaName returns the same names from instance methods, optionally prefixed
 * with the table name. DTOBasic is one row, with each property tied to its column by attributes
 * that read the SchemaDef constants. A column renamed in SchemaDef therefore moves every attribute
 * with it, but the literals in SchemaName must be edited separately to match.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using static Unique.DTO.Table.CommandingOfficer.SchemaDef;

namespace Unique.DTO.Table.CommandingOfficer
{
    /// <summary>
    /// These members must stay const because the DTOBasic attributes take them as arguments through
    /// the using static directive, and C# accepts only compile-time constants there.
    /// </summary>
    public class SchemaDef 
    {
        public const string TableOrViewName = "CommandingOfficer";
        public const string FdGUID = "GUID";
        public const string FdCommandingOfficer = "Commanding_Officer";
        public const string FdEMailAddress = "EMail_Address";
        public const string FdAddressGUID = "AddressGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "CommandingOfficer" ;
        }
        /// <summary>
        /// With includeTableName true the name gets the table prefix, so FnGUID(true) gives
        /// CommandingOfficer.GUID and the default FnGUID() gives GUID; every Fn method below
        /// follows this pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                result = "CommandingOfficer." + result;
            }

            return result;
        }
        public string FnCommandingOfficer(bool includeTableName = false)
        {
            var result = "Commanding_Officer";
            if (includeTableName)
            {
                result = "CommandingOfficer." + result;
            }

            return result;
        }
        public string FnEMailAddress(bool includeTableName = false)
        {
            var result = "EMail_Address";
            if (includeTableName)
            {
                result = "CommandingOfficer." + result;
            }

            return result;
        }
        public string FnAddressGUID(bool includeTableName = false)
        {
            var result = "AddressGUID";
            if (includeTableName)
            {
                result = "CommandingOfficer." + result;
            }

            return result;
        }
    }

    /// <summary>
    /// This is a Basic Class will all Basic column
    /// </summary>
    [Serializable]
    [TableOrView(TableOrViewName)]
    [TableName(TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Two attribute sets from different namespaces mark this key column, and both read FdGUID,
        /// so one edit renames it for both.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(FdGUID)]
        [Unique.Lib.NPoco.Column(FdGUID)]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdCommandingOfficer)]
        [Unique.Lib.NPoco.Column(FdCommandingOfficer)]
        public string CommandingOfficer { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdEMailAddress)]
        [Unique.Lib.NPoco.Column(FdEMailAddress)]
        public string EMailAddress { get; set; }
        /// <summary>
        /// Nullable, unlike GUID, so this property can hold no value at all, and a new instance
        /// starts at null here but at Guid.Empty for GUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdAddressGUID)]
        [Unique.Lib.NPoco.Column(FdAddressGUID)]
        public Guid? AddressGUID { get; set; }

        /// <summary>
        /// Create a Copy of the Current Instance.
        /// Exluding any foregin reference
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy; every property here is a value type or an
            // immutable string, so setting a property on the copy leaves the original unchanged.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
