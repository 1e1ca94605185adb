/*
 * Maps the AccountLastOverdueActionDetail view, which pairs a days-past-due count and action date
 * with an action code, three optional linked GUIDs for a notice template, a commander notice and a
 * workflow, and a text description. SchemaDef lists the eight column names as constants,
 * SchemaName returns the same names with an optional view prefix, and DTOBasic binds them to typed
 * properties through matching Column attributes. Every column here also appears in
 * AccountLatePaymentHistory with the same property type, except that ActionDate is nullable here
 * and not there.
 */
namespace Unique.DTO.View.AccountLastOverdueActionDetail
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class SchemaDef
    {
        public const string TableOrViewName = "AccountLastOverdueActionDetail";
        public const string FdGUID = "GUID";
        public const string FdDaysPastDue = "Days_Past_Due";
        public const string FdActionDate = "Action_Date";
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
            return "AccountLastOverdueActionDetail";
        }

        /// <summary>
        /// Every Fn method here uses the fixed prefix "AccountLastOverdueActionDetail.";
        /// FnAction(true) returns "AccountLastOverdueActionDetail.Action", while FnAction() returns
        /// "Action".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
                name = "AccountLastOverdueActionDetail." + name;
            return name;
        }

        public string FnDaysPastDue(bool includeTableName = false)
        {
            string name = "Days_Past_Due";
            if (includeTableName)
                name = "AccountLastOverdueActionDetail." + name;
            return name;
        }

        public string FnActionDate(bool includeTableName = false)
        {
            string name = "Action_Date";
            if (includeTableName)
                name = "AccountLastOverdueActionDetail." + name;
            return name;
        }

        public string FnAction(bool includeTableName = false)
        {
            string name = "Action";
            if (includeTableName)
                name = "AccountLastOverdueActionDetail." + name;
            return name;
        }

        public string FnNoticeTemplateGUID(bool includeTableName = false)
        {
            string name = "NoticeTemplateGUID";
            if (includeTableName)
                name = "AccountLastOverdueActionDetail." + name;
            return name;
        }

        public string FnCommanderNoticeGUID(bool includeTableName = false)
        {
            string name = "CommanderNoticeGUID";
            if (includeTableName)
                name = "AccountLastOverdueActionDetail." + name;
            return name;
        }

        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string name = "WorkFlowGUID";
            if (includeTableName)
                name = "AccountLastOverdueActionDetail." + name;
            return name;
        }

        public string FnDescription(bool includeTableName = false)
        {
            string name = "Description";
            if (includeTableName)
                name = "AccountLastOverdueActionDetail." + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("AccountLastOverdueActionDetail")]
    [TableName("AccountLastOverdueActionDetail"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// short, so values above 32767 cannot be held; AccountDaysPastDue uses long? for its
        /// column of the same name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Days_Past_Due")]
        [Unique.Lib.NPoco.Column("Days_Past_Due")]
        public short DaysPastDue { get; set; }

        /// <summary>
        /// Nullable here, unlike ActionDate in AccountLatePaymentHistory, so copying this value
        /// into that type needs a null check or .Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Action_Date")]
        [Unique.Lib.NPoco.Column("Action_Date")]
        public DateTime? ActionDate { get; set; }

        /// <summary>
        /// No enum is applied; the property holds the stored number as is, in the range 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Action")]
        [Unique.Lib.NPoco.Column("Action")]
        public byte Action { get; set; }

        /// <summary>
        /// The three linked GUIDs are each nullable, so a row may reference any subset of template,
        /// commander notice and workflow, including none.
        /// </summary>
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
        /// Shallow clone; Description is a string, which is immutable, so sharing it between
        /// original and copy is harmless.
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
