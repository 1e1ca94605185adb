/*
 * Maps the EquipmentServiceAssignedLastRunByAcct view: a GUID, a nullable
 * BilledAssignmentAccountGUID and a nullable Last_Run_Date. SchemaDef, SchemaName, DTOBasic and
 * Query follow the shared pattern, and the names stay in step only because each copy is written
 * out identically.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;



namespace Unique.DTO.View.EquipmentServiceAssignedLastRunByAcct
{
    public class SchemaDef
    {
        /// <summary>
        /// The same string appears in SchemaName.TableOrViewName and in the DTOBasic attributes, so
        /// a rename must touch all of them.
        /// </summary>
        public const string TableOrViewName = "EquipmentServiceAssignedLastRunByAcct";

        public const string FdGUID = "GUID";

        public const string FdBilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";

        public const string FdLastRunDate = "Last_Run_Date";

    }

    public class SchemaName
    {    
        public string TableOrViewName()
        {
            return "EquipmentServiceAssignedLastRunByAcct";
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
        /// Without a prefix this returns "Last_Run_Date", the same text the other account views
        /// return. Pass true when more than one of those views appears in a statement.
        /// </summary>
        public string FnLastRunDate(bool includeTableName = false)
        {
            string fnName = "Last_Run_Date";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

    }

    [Serializable]
    [Utilities.DTO.Reflection.TableOrViewAttribute("EquipmentServiceAssignedLastRunByAcct")]
	[TableName("EquipmentServiceAssignedLastRunByAcct")]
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
        /// Shallow copy. With only value-type properties, the result is independent of the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds nothing; it only fixes CommonQuery's row type to this DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
