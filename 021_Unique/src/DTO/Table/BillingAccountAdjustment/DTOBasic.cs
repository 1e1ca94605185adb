/*
 * Maps the BillingAccountAdjustment table, where each row records an amount and a date against a
 * billing account, with optional links to a billed assignment, billed history, type of service,
 * site and organization. SchemaDef gives the table and column names as constants, SchemaName
 * returns them from methods with an optional table prefix, and DTOBasic carries one row keyed by
 * GUID. The same column strings repeat across all three and in both attribute sets on each
 * property, so a rename must touch every copy.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Linq.Expressions;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;


namespace Unique.DTO.Table.BillingAccountAdjustment
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingAccountAdjustment";
        public const string FdGUID = "GUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        /// <summary>
        /// The amount and date columns keep an underscore that the matching property names drop, so
        /// query text must use these constants rather than the property names.
        /// </summary>
        public const string FdAdjustmentAmount = "Adjustment_Amount";
        public const string FdAdjustmentDate = "Adjustment_Date";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdNote = "Note";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "BillingAccountAdjustment"; }
        public string FnGUID(bool includeTableName = false) { string fdName = "GUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnBillingAccountGUID(bool includeTableName = false) { string fdName = "BillingAccountGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnBilledAssignmentGUID(bool includeTableName = false) { string fdName = "BilledAssignmentGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnBilledHistoryGUID(bool includeTableName = false) { string fdName = "BilledHistoryGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        /// <summary>
        /// FnAdjustmentAmount(true) returns "BillingAccountAdjustment.Adjustment_Amount". The
        /// prefixed form keeps the column unambiguous when a joined table has a column with the
        /// same name.
        /// </summary>
        public string FnAdjustmentAmount(bool includeTableName = false) { string fdName = "Adjustment_Amount"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnAdjustmentDate(bool includeTableName = false) { string fdName = "Adjustment_Date"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnTypeOfServiceGUID(bool includeTableName = false) { string fdName = "TypeOfServiceGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnSiteGUID(bool includeTableName = false) { string fdName = "SiteGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnOrganizationGUID(bool includeTableName = false) { string fdName = "OrganizationGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnNote(bool includeTableName = false) { string fdName = "Note"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }


    }

    [Serializable]
    [TableOrView("BillingAccountAdjustment")]
    [TableName("BillingAccountAdjustment")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]

    public class DTOBasic: IDTOBase
   , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// BillingAccountGUID is a non-nullable Guid and reads Guid.Empty when unset, while the
        /// other links below are Guid? and can be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
        [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
        public System.Guid? BilledAssignmentGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID { get; set; }

        /// <summary>
        /// Decimal holds the amount exactly, with no binary rounding; nothing here limits its sign
        /// or range beyond what decimal itself allows.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Adjustment_Amount")]
        [Unique.Lib.NPoco.Column("Adjustment_Amount")]
        public System.Decimal AdjustmentAmount { get; set; }

        /// <summary>
        /// Non-nullable DateTime, so an unset date is DateTime.MinValue rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Adjustment_Date")]
        [Unique.Lib.NPoco.Column("Adjustment_Date")]
        public System.DateTime AdjustmentDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// Note is the only reference-type property and may be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Note")]
        [Unique.Lib.NPoco.Column("Note")]
        public System.String Note { get; set; }

        /// <summary>
        /// Shallow copy; every other property is a value type and Note is an immutable string, so
        /// changes to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


        


       
            
    }
}
