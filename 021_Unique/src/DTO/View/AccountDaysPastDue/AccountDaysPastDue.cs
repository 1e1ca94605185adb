/*
 * Describes the AccountDaysPastDue view, whose rows pair an account number with a due date, a
 * days-past-due count, an account type and a status. Column names appear three times: as SchemaDef
 * constants, as SchemaName methods and as the attribute strings on DTOBasic, so renaming a view
 * column means editing all three together. DTOBasic is the row object, and Query ties CommonQuery
 * to it.
 */
namespace Unique.DTO.View.AccountDaysPastDue
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class SchemaDef
    {
        public const string TableOrViewName = "AccountDaysPastDue";
        public const string FdGUID = "GUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdDueDate = "Due_Date";
        public const string FdDaysPastDue = "Days_Past_Due";
        public const string FdAccountType = "Account_Type";
        public const string FdStatus = "Status";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "AccountDaysPastDue";
        }

        /// <summary>
        /// Each Fn method starts from the bare column name and, only when includeTableName is true,
        /// prepends the view name and a dot, so FnDaysPastDue(true) returns
        /// "AccountDaysPastDue.Days_Past_Due"; the methods are instance members, so callers create
        /// a SchemaName first.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
                name = "AccountDaysPastDue." + name;
            return name;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            string name = "Account_Number";
            if (includeTableName)
                name = "AccountDaysPastDue." + name;
            return name;
        }

        public string FnDueDate(bool includeTableName = false)
        {
            string name = "Due_Date";
            if (includeTableName)
                name = "AccountDaysPastDue." + name;
            return name;
        }

        public string FnDaysPastDue(bool includeTableName = false)
        {
            string name = "Days_Past_Due";
            if (includeTableName)
                name = "AccountDaysPastDue." + name;
            return name;
        }

        public string FnAccountType(bool includeTableName = false)
        {
            string name = "Account_Type";
            if (includeTableName)
                name = "AccountDaysPastDue." + name;
            return name;
        }

        public string FnStatus(bool includeTableName = false)
        {
            string name = "Status";
            if (includeTableName)
                name = "AccountDaysPastDue." + name;
            return name;
        }
    }

    /// <summary>
    /// Each property carries a Reflection Column and an NPoco Column attribute with the same name;
    /// if the two strings drift apart, the two mappings point at different columns.
    /// </summary>
    [Serializable]
    [TableOrView("AccountDaysPastDue")]
    [TableName("AccountDaysPastDue"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public DateTime? DueDate { get; set; }

        /// <summary>
        /// long? here, while the detail and history views type Days_Past_Due as short, so moving a
        /// value between them needs a null check and a narrowing cast.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Days_Past_Due")]
        [Unique.Lib.NPoco.Column("Days_Past_Due")]
        public long? DaysPastDue { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public byte AccountType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public byte Status { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy; every property is a value type, a nullable value
        /// type or an immutable string, so the copy shares no mutable state with the original.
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
