/*
 * Maps the DuplicateCallProject table: a GUID key and a start date. SchemaDef holds the names, and
 * SchemaName returns them plain or table-qualified. DTOBasic is the row bound through two
 * attribute sets, Compare checks both columns, and Query gives a helper typed on DTOBasic and
 * SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;


namespace Unique.DTO.Table.DuplicateCallProject
{
    public class SchemaDef
    {
        public const string TableOrViewName = "DuplicateCallProject";

        public const string FdGUID = "GUID";
        public const string FdProjectStartDate = "Project_Start_Date";

    }
    public class SchemaName
    {
        public string TableOrViewName ()
        {
            return Unique.DTO.Table.DuplicateCallProject.SchemaDef.TableOrViewName;
        }
        public string FnGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DuplicateCallProject.SchemaDef.FdGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DuplicateCallProject.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        /// <summary>
        /// Returns "Project_Start_Date", or "DuplicateCallProject.Project_Start_Date" when
        /// includeTableName is true.
        /// </summary>
        public string FnProjectStartDate (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DuplicateCallProject.SchemaDef.FdProjectStartDate;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DuplicateCallProject.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
    }
	
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)][Unique.Lib.NPoco.Column(SchemaDef.FdGUID)] public Guid GUID { get; set; }
	
        /// <summary>
        /// DateTime is non-nullable, so a new row holds DateTime.MinValue until the property is
        /// set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdProjectStartDate)][Unique.Lib.NPoco.Column(SchemaDef.FdProjectStartDate)] public DateTime ProjectStartDate { get; set; }
	


        /// <summary>
        /// MemberwiseClone copies the Guid and the DateTime by value, giving an independent row.
        /// </summary>
        public DTOBasic Copy ()
        {
            return (DTOBasic)this.MemberwiseClone ();
        }
    }

    public class Compare
    {

        /// <summary>
        /// Both rows must be non-null. DateTime != compares ticks only and ignores Kind, so the
        /// same clock time marked Utc in one row and Local in the other counts as a match.
        /// </summary>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
			
            if (first.GUID != second.GUID) return false; 
			
            if (first.ProjectStartDate != second.ProjectStartDate) return false; 
			    

            return true;

        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new helper on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
