/*
 * Maps the EquipmentServiceAssignedLastBilledByAcct view in the same pattern as the other view
 * files. SchemaDef holds the names as constants, SchemaName can prefix them with the view name,
 * DTOBasic is a row with a GUID, a nullable account GUID and two nullable dates, and Query is an
 * empty subclass over CommonQuery.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;



namespace Unique.DTO.View.EquipmentServiceAssignedLastBilledByAcct
{
    public class SchemaDef
    {
        public const string TableOrViewName = "EquipmentServiceAssignedLastBilledByAcct";

        public const string FdGUID = "GUID";

        public const string FdBilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";

        /// <summary>
        /// Each account view declares its own Last_Run_Date constant in its own namespace, so use
        /// the SchemaDef that matches the view being queried.
        /// </summary>
        public const string FdLastBillDate = "Last_Bill_Date";

        public const string FdLastRunDate = "Last_Run_Date";

    }

    public class SchemaName
    {    
        public string TableOrViewName()
        {
            return "EquipmentServiceAssignedLastBilledByAcct";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string fnName = "GUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnBilledAssignmentAccountGUID(bool includeTableName = false)
        {
            string fnName = "BilledAssignmentAccountGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// FnLastBillDate(true) returns "EquipmentServiceAssignedLastBilledByAcct.Last_Bill_Date",
        /// the plain view name and column name joined by a dot.
        /// </summary>
        public string FnLastBillDate(bool includeTableName = false)
        {
            string fnName = "Last_Bill_Date";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnLastRunDate(bool includeTableName = false)
        {
            string fnName = "Last_Run_Date";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

    }

    /// <summary>
    /// Both dates are Nullable&lt;DateTime&gt;, so code reading them must handle the empty case.
    /// Calling .Value on an empty one throws InvalidOperationException.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrViewAttribute("EquipmentServiceAssignedLastBilledByAcct")]
	[TableName("EquipmentServiceAssignedLastBilledByAcct")]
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
        /// Gets or sets the LastBillDate
        /// </summary>
        [Utilities.DTO.Reflection.Column("Last_Bill_Date")]
        [Column("Last_Bill_Date")]
        public Nullable<DateTime> LastBillDate{get;set;}

        /// <summary>
        /// Gets or sets the LastRunDate
        /// </summary>
        [Utilities.DTO.Reflection.Column("Last_Run_Date")]
        [Column("Last_Run_Date")]
        public Nullable<DateTime> LastRunDate{get;set;}
        
        /// <summary>
        /// MemberwiseClone gives a shallow copy. All four properties are value types, so changing a
        /// date on the copy does not touch the original.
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
