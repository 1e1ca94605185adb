/*
 * Maps the AccountLastOverdueAction view: a GUID, an action date and a nullable
 * LatePaymentActionGUID. SchemaDef and SchemaName expose the column names, the latter optionally
 * qualified with the view name, while DTOBasic holds one row and Query specialises CommonQuery for
 * it.
 */
namespace Unique.DTO.View.AccountLastOverdueAction
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class SchemaDef
    {
        public const string TableOrViewName = "AccountLastOverdueAction";
        public const string FdGUID = "GUID";
        public const string FdActionDate = "Action_Date";
        public const string FdLatePaymentActionGUID = "LatePaymentActionGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "AccountLastOverdueAction";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
                name = "AccountLastOverdueAction." + name;
            return name;
        }

        public string FnActionDate(bool includeTableName = false)
        {
            string name = "Action_Date";
            if (includeTableName)
                name = "AccountLastOverdueAction." + name;
            return name;
        }

        /// <summary>
        /// Qualified form is "AccountLastOverdueAction.LatePaymentActionGUID"; the same column name
        /// exists in AccountLatePaymentHistory, so a query joining both views needs the qualified
        /// form on at least one side.
        /// </summary>
        public string FnLatePaymentActionGUID(bool includeTableName = false)
        {
            string name = "LatePaymentActionGUID";
            if (includeTableName)
                name = "AccountLastOverdueAction." + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("AccountLastOverdueAction")]
    [TableName("AccountLastOverdueAction"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Action_Date")]
        [Unique.Lib.NPoco.Column("Action_Date")]
        public DateTime? ActionDate { get; set; }

        /// <summary>
        /// Guid? rather than Guid, so a row whose column has no value holds null instead of
        /// Guid.Empty; the attribute strings must match SchemaDef.FdLatePaymentActionGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("LatePaymentActionGUID")]
        [Unique.Lib.NPoco.Column("LatePaymentActionGUID")]
        public Guid? LatePaymentActionGUID { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
