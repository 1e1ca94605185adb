/*
 * Describes one table for query code. SchemaDef holds the table and column names as constants, and
 * SchemaName returns those column names, optionally with the table name in front. DTOBasic is the
 * row type, mapped to the same columns through two attribute sets. Compare tells whether two rows
 * hold equal values.
 */
namespace Unique.DTO.Table.CiscoPresenceGroup {
    using Lib.NPoco;
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// The column attributes on DTOBasic repeat these strings as literals instead of using the
    /// constants, so renaming a column means changing both places.
    /// </summary>
    public class SchemaDef {
        public const string TableOrViewName = "CiscoPresenceGroup";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdPresenceGroup = "Presence_Group";
    }

    public class SchemaName {
        public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With includeTableName set, the column name gets a literal prefix of the table name and a
        /// dot. That prefix is written out separately from TableOrViewName, so the two must be kept
        /// equal by hand in all three methods.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string str = SchemaDef.FdGUID;
            if (includeTableName) {
                str = "CiscoPresenceGroup." + str;
            }
            return str;
        }

        public string FnSwitchGUID(bool includeTableName = false) {
            string str = SchemaDef.FdSwitchGUID;
            if (includeTableName) {
                str = "CiscoPresenceGroup." + str;
            }
            return str;
        }

        public string FnPresenceGroup(bool includeTableName = false) {
            string str = SchemaDef.FdPresenceGroup;
            if (includeTableName) {
                str = "CiscoPresenceGroup." + str;
            }
            return str;
        }
    }

    [Serializable, TableOrView(SchemaDef.TableOrViewName), TableName("CiscoPresenceGroup"), Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Presence_Group")]
        [Lib.NPoco.Column("Presence_Group")]
        public string PresenceGroup { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. The properties are two Guid structs and an
        /// immutable string, so setting them on the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, because the first check reads from each. PresenceGroup
        /// is compared with ordinal, case-sensitive equality, so two null names match but "A" and
        /// "a" do not.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }
            if (first.SwitchGUID != second.SwitchGUID)
            {
                return false;
            }
            if (first.PresenceGroup != second.PresenceGroup)
            {
                return false;
            }
            return true;
        }
    }
}
