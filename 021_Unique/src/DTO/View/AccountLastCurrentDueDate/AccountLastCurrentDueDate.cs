/*
 * Maps the two-column AccountLastCurrentDueDate view with the same SchemaDef, SchemaName and
 * DTOBasic trio as the neighbouring views, with Query binding CommonQuery to that row type.
 */
namespace Unique.DTO.View.AccountLastCurrentDueDate
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class SchemaDef
    {
        public const string TableOrViewName = "AccountLastCurrentDueDate";
        public const string FdGUID = "GUID";
        public const string FdLastCurrentDueDate = "Last_Current_Due_Date";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "AccountLastCurrentDueDate";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
                name = "AccountLastCurrentDueDate." + name;
            return name;
        }

        /// <summary>
        /// FnLastCurrentDueDate(true) yields "AccountLastCurrentDueDate.Last_Current_Due_Date";
        /// with the default false it yields just "Last_Current_Due_Date".
        /// </summary>
        public string FnLastCurrentDueDate(bool includeTableName = false)
        {
            string name = "Last_Current_Due_Date";
            if (includeTableName)
                name = "AccountLastCurrentDueDate." + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("AccountLastCurrentDueDate")]
    [TableName("AccountLastCurrentDueDate"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// DateTime? so a row with no date holds null rather than DateTime.MinValue, which a plain
        /// DateTime would default to.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Last_Current_Due_Date")]
        [Unique.Lib.NPoco.Column("Last_Current_Due_Date")]
        public DateTime? LastCurrentDueDate { get; set; }

        /// <summary>
        /// Returns a shallow clone; both properties are value types, so the copy is fully
        /// independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
