/*
 * Maps the EquipmentServiceAssignedBilledDateByAcct view, whose rows carry a GUID, an account GUID
 * and three dates. It uses the same pattern as the other view files: SchemaDef constants for
 * names, SchemaName methods that can qualify those names with the view name, DTOBasic as the
 * mapped row, and an empty Query over CommonQuery.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;



namespace Unique.DTO.View.EquipmentServiceAssignedBilledDateByAcct
{
    public class SchemaDef
    {
        /// <summary>
        /// The same literal appears in SchemaName.TableOrViewName and in both table attributes on
        /// DTOBasic, so all four must change together.
        /// </summary>
        public const string TableOrViewName = "EquipmentServiceAssignedBilledDateByAcct";

        public const string FdGUID = "GUID";

        public const string FdBilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";

        public const string FdLastRunDate = "Last_Run_Date";

        public const string FdBillToDate = "Bill_To_Date";

        /// <summary>
        /// Last_Run_Date, Bill_To_Date and MatchingBilledDate all map to Nullable&lt;DateTime&gt;.
        /// Comparing two of them with == is true when both are null, while &lt; and &gt; are false
        /// whenever either side is null.
        /// </summary>
        public const string FdMatchingBilledDate = "MatchingBilledDate";

    }

    public class SchemaName
    {    
        public string TableOrViewName()
        {
            return "EquipmentServiceAssignedBilledDateByAcct";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string fnName = "GUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// FnBilledAssignmentAccountGUID(true) yields
        /// "EquipmentServiceAssignedBilledDateByAcct.BilledAssignmentAccountGUID". The other
        /// account views expose a column of the same name, so use this form when one statement
        /// refers to more than one of them.
        /// </summary>
        public string FnBilledAssignmentAccountGUID(bool includeTableName = false)
        {
            string fnName = "BilledAssignmentAccountGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnLastRunDate(bool includeTableName = false)
        {
            string fnName = "Last_Run_Date";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnBillToDate(bool includeTableName = false)
        {
            string fnName = "Bill_To_Date";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnMatchingBilledDate(bool includeTableName = false)
        {
            string fnName = "MatchingBilledDate";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

    }

    /// <summary>
    /// BilledAssignmentAccountGUID is nullable here while GUID is not, so a row can be mapped
    /// without an account.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrViewAttribute("EquipmentServiceAssignedBilledDateByAcct")]
	[TableName("EquipmentServiceAssignedBilledDateByAcct")]
	[ExplicitColumns]
    public class DTOBasic:IDTOBase,GUIDField
    {        
        /// <summary>
        /// Gets or sets the GUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID{get;set;}

        /// <summary>
        /// Gets or sets the BilledAssignmentAccountGUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("BilledAssignmentAccountGUID")]
        [Column("BilledAssignmentAccountGUID")]
        public Nullable<Guid> BilledAssignmentAccountGUID{get;set;}

        /// <summary>
        /// Gets or sets the LastRunDate
        /// </summary>
        [Utilities.DTO.Reflection.Column("Last_Run_Date")]
        [Column("Last_Run_Date")]
        public Nullable<DateTime> LastRunDate{get;set;}

        /// <summary>
        /// Gets or sets the BillToDate
        /// </summary>
        [Utilities.DTO.Reflection.Column("Bill_To_Date")]
        [Column("Bill_To_Date")]
        public Nullable<DateTime> BillToDate{get;set;}

        /// <summary>
        /// Gets or sets the MatchingBilledDate
        /// </summary>
        [Utilities.DTO.Reflection.Column("MatchingBilledDate")]
        [Column("MatchingBilledDate")]
        public Nullable<DateTime> MatchingBilledDate{get;set;}
        
        /// <summary>
        /// Shallow copy via MemberwiseClone. Every property is a Guid or a Nullable value type, so
        /// the copy shares nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
