/*
 * Maps the three-column AccountCurrentOrPaycheckage view in three parallel forms that must spell
 * each column the same way. SchemaDef holds the names as constants, SchemaName returns them from
 * methods that can prefix the view name, and DTOBasic binds each column to a property through two
 * Column attributes from separate namespaces. Query adds nothing of its own to CommonQuery but
 * fixes its row type to DTOBasic.
 */
namespace Unique.DTO.View.AccountCurrentOrPaycheckage
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class SchemaDef
    {
        public const string TableOrViewName = "AccountCurrentOrPaycheckage";
        public const string FdGUID = "GUID";
        public const string FdActionDate = "Action_Date";
        public const string FdInPaycheckage = "In_Paycheckage";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "AccountCurrentOrPaycheckage";
        }

        /// <summary>
        /// Returns the bare column name, or with includeTableName set the view-qualified form, e.g.
        /// FnGUID(true) gives "AccountCurrentOrPaycheckage.GUID", which keeps the name unambiguous
        /// when SQL joins another source that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
                name = "AccountCurrentOrPaycheckage." + name;
            return name;
        }

        public string FnActionDate(bool includeTableName = false)
        {
            string name = "Action_Date";
            if (includeTableName)
                name = "AccountCurrentOrPaycheckage." + name;
            return name;
        }

        public string FnInPaycheckage(bool includeTableName = false)
        {
            string name = "In_Paycheckage";
            if (includeTableName)
                name = "AccountCurrentOrPaycheckage." + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("AccountCurrentOrPaycheckage")]
    [TableName("AccountCurrentOrPaycheckage"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Action_Date")]
        [Unique.Lib.NPoco.Column("Action_Date")]
        public DateTime? ActionDate { get; set; }

        /// <summary>
        /// bool? keeps three states: true, false, and null for a row with no value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("In_Paycheckage")]
        [Unique.Lib.NPoco.Column("In_Paycheckage")]
        public bool? InPaycheckage { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
