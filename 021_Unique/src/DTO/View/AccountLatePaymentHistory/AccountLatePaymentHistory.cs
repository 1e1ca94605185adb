/*
 * Maps the AccountLatePaymentHistory view, whose ten columns tie a billing account to a dated
 * action, its days past due, an action code, optional notice template, commander notice and
 * workflow links, and a description. SchemaDef holds the column names as constants, SchemaName
 * hands out the same names with or without the view prefix, and DTOBasic maps each column to a
 * property through a pair of matching Column attributes. Query gives CommonQuery this DTOBasic as
 * its row type.
 */
namespace Unique.DTO.View.AccountLatePaymentHistory
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    /// <summary>
    /// Constants are compiled into callers, so editing one value here requires rebuilding every
    /// assembly that reads it.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "AccountLatePaymentHistory";
        public const string FdGUID = "GUID";
        public const string FdLatePaymentActionGUID = "LatePaymentActionGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdActionDate = "Action_Date";
        public const string FdDaysPastDue = "Days_Past_Due";
        public const string FdAction = "Action";
        public const string FdNoticeTemplateGUID = "NoticeTemplateGUID";
        public const string FdCommanderNoticeGUID = "CommanderNoticeGUID";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        public const string FdDescription = "Description";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "AccountLatePaymentHistory";
        }

        /// <summary>
        /// Pattern shared by all ten Fn methods: return the bare name, or with includeTableName
        /// prefix "AccountLatePaymentHistory.", e.g. FnBillingAccountGUID(true) returns
        /// "AccountLatePaymentHistory.BillingAccountGUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnLatePaymentActionGUID(bool includeTableName = false)
        {
            string name = "LatePaymentActionGUID";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string name = "BillingAccountGUID";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnActionDate(bool includeTableName = false)
        {
            string name = "Action_Date";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnDaysPastDue(bool includeTableName = false)
        {
            string name = "Days_Past_Due";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnAction(bool includeTableName = false)
        {
            string name = "Action";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnNoticeTemplateGUID(bool includeTableName = false)
        {
            string name = "NoticeTemplateGUID";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnCommanderNoticeGUID(bool includeTableName = false)
        {
            string name = "CommanderNoticeGUID";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string name = "WorkFlowGUID";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }

        public string FnDescription(bool includeTableName = false)
        {
            string name = "Description";
            if (includeTableName)
                name = "AccountLatePaymentHistory." + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("AccountLatePaymentHistory")]
    [TableName("AccountLatePaymentHistory"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Nullable, so a history row can hold null here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("LatePaymentActionGUID")]
        [Unique.Lib.NPoco.Column("LatePaymentActionGUID")]
        public Guid? LatePaymentActionGUID { get; set; }

        /// <summary>
        /// BillingAccountGUID and ActionDate are non-nullable, so a freshly constructed row holds
        /// Guid.Empty and DateTime.MinValue until they are set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid BillingAccountGUID { get; set; }

        /// <summary>
        /// Non-nullable here but nullable in AccountLastOverdueActionDetail, so values flowing from
        /// that view into this type need a null check.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Action_Date")]
        [Unique.Lib.NPoco.Column("Action_Date")]
        public DateTime ActionDate { get; set; }

        /// <summary>
        /// short covers -32768 to 32767; a long? from AccountDaysPastDue must be checked for null
        /// and range before a cast to short, since an unchecked cast wraps silently, e.g. 40000
        /// becomes -25536.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Days_Past_Due")]
        [Unique.Lib.NPoco.Column("Days_Past_Due")]
        public short DaysPastDue { get; set; }

        /// <summary>
        /// Stored as a byte code with no enum, so the range is 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Action")]
        [Unique.Lib.NPoco.Column("Action")]
        public byte Action { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("NoticeTemplateGUID")]
        [Unique.Lib.NPoco.Column("NoticeTemplateGUID")]
        public Guid? NoticeTemplateGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CommanderNoticeGUID")]
        [Unique.Lib.NPoco.Column("CommanderNoticeGUID")]
        public Guid? CommanderNoticeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowGUID")]
        public Guid? WorkFlowGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }

        /// <summary>
        /// MemberwiseClone shallow-copies all ten properties; only Description is a reference, and
        /// strings cannot be modified, so setting properties on the copy never affects the
        /// original.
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
