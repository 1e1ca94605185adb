/*
 * Maps the DuplicateCall table, whose rows hold three GUIDs and two flags, one of them nullable.
 * SchemaDef holds the names, and SchemaName returns them bare or table-qualified. DTOBasic binds
 * its properties to those columns, Compare matches two rows on all five columns, and Query
 * provides a helper typed on DTOBasic and SchemaName. Unlike the GUID-keyed tables beside it, this
 * row type declares no primary key on either mapping and does not implement GUIDField.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;


namespace Unique.DTO.Table.DuplicateCall
{
    public class SchemaDef
    {
        public const string TableOrViewName = "DuplicateCall";

        /// <summary>
        /// Most column names here start with a lower-case letter; BillProcessed is the exception.
        /// The constant, Fn method and property names keep that exact spelling, as in FdtopGUID,
        /// FntopGUID and topGUID.
        /// </summary>
        public const string FdtopGUID = "topGUID";
        public const string FdcurrentGUID = "currentGUID";
        public const string FdBillProcessed = "BillProcessed";
        public const string FdprojectGUID = "projectGUID";
        public const string FdshouldDelete = "shouldDelete";

    }
    public class SchemaName
    {
        public string TableOrViewName ()
        {
            return Unique.DTO.Table.DuplicateCall.SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// FntopGUID(true) returns "DuplicateCall.topGUID", and with the default of false it
        /// returns "topGUID".
        /// </summary>
        public string FntopGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.FdtopGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FncurrentGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.FdcurrentGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnBillProcessed (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.FdBillProcessed;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnprojectGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.FdprojectGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnshouldDelete (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.FdshouldDelete;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DuplicateCall.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
    }
	
    /// <summary>
    /// Only the table name and ExplicitColumns are set at class level, and no PrimaryKey attribute
    /// appears here or on any property.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdtopGUID)][Unique.Lib.NPoco.Column(SchemaDef.FdtopGUID)] public Guid topGUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdcurrentGUID)][Unique.Lib.NPoco.Column(SchemaDef.FdcurrentGUID)] public Guid currentGUID { get; set; }
	
        /// <summary>
        /// BillProcessed is a plain Boolean, so it defaults to false. The shouldDelete property
        /// below is nullable and can hold null as a third state.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillProcessed)][Unique.Lib.NPoco.Column(SchemaDef.FdBillProcessed)] public Boolean BillProcessed { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdprojectGUID)][Unique.Lib.NPoco.Column(SchemaDef.FdprojectGUID)] public Guid projectGUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdshouldDelete)][Unique.Lib.NPoco.Column(SchemaDef.FdshouldDelete)] public Boolean? shouldDelete { get; set; }
	


        /// <summary>
        /// Makes a shallow copy. All five members are value types, so the copy is fully
        /// independent.
        /// </summary>
        public DTOBasic Copy ()
        {
            return (DTOBasic)this.MemberwiseClone ();
        }
    }

    public class Compare
    {

        /// <summary>
        /// Needs two non-null rows. The shouldDelete check uses the lifted nullable comparison:
        /// null equals null, while null against false is a mismatch and returns false.
        /// </summary>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
			
            if (first.topGUID != second.topGUID) return false; 
			
            if (first.currentGUID != second.currentGUID) return false; 
			
            if (first.BillProcessed != second.BillProcessed) return false; 
			
            if (first.projectGUID != second.projectGUID) return false; 
			
            if (first.shouldDelete != second.shouldDelete) return false; 
			    

            return true;

        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
