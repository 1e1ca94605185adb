/*
 * Maps the DisplaySystemReportField table, a GUID-keyed row that holds a second GUID, a small
 * integer Sort value and a field name. SchemaDef is the single source of the names, and SchemaName
 * returns them bare or table-qualified. DTOBasic binds its properties to those columns through two
 * attribute sets, Compare checks two rows column by column, and Query supplies a helper typed on
 * DTOBasic and SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;


namespace Unique.DTO.Table.DisplaySystemReportField
{
    public class SchemaDef
    {
        public const string TableOrViewName = "DisplaySystemReportField";

        public const string FdGUID = "GUID";
        public const string FdDisplaySystemReportGroupGUID = "DisplaySystemReportGroupGUID";
        public const string FdSort = "Sort";
        public const string FdFieldName = "Field_Name";

    }
    public class SchemaName
    {
        public string TableOrViewName ()
        {
            return Unique.DTO.Table.DisplaySystemReportField.SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// With includeTableName true the result is "DisplaySystemReportField.GUID", and otherwise
        /// just "GUID". The other Fn methods repeat this with their own constant.
        /// </summary>
        public string FnGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplaySystemReportField.SchemaDef.FdGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplaySystemReportField.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnDisplaySystemReportGroupGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplaySystemReportField.SchemaDef.FdDisplaySystemReportGroupGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplaySystemReportField.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnSort (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplaySystemReportField.SchemaDef.FdSort;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplaySystemReportField.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnFieldName (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplaySystemReportField.SchemaDef.FdFieldName;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplaySystemReportField.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
    }
	
    /// <summary>
    /// The key is the single GUID column. It is named through the FdGUID constant for NPoco and by
    /// the PrimaryKey attribute on the GUID property for the reflection mapper, and the class also
    /// implements GUIDField.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)][Unique.Lib.NPoco.Column(SchemaDef.FdGUID)] public Guid GUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDisplaySystemReportGroupGUID)][Unique.Lib.NPoco.Column(SchemaDef.FdDisplaySystemReportGroupGUID)] public Guid DisplaySystemReportGroupGUID { get; set; }
	
        /// <summary>
        /// Sort is an Int16, so it holds values from -32768 to 32767 only.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSort)][Unique.Lib.NPoco.Column(SchemaDef.FdSort)] public Int16 Sort { get; set; }
	
        /// <summary>
        /// The FieldName property maps to the column "Field_Name".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFieldName)][Unique.Lib.NPoco.Column(SchemaDef.FdFieldName)] public String FieldName { get; set; }
	


        /// <summary>
        /// Makes a shallow copy. The members are Guid, Int16 and string, so the copy is independent
        /// of the original.
        /// </summary>
        public DTOBasic Copy ()
        {
            return (DTOBasic)this.MemberwiseClone ();
        }
    }

    public class Compare
    {

        /// <summary>
        /// Requires two non-null rows and returns false at the first differing column, checking
        /// GUID before the others. FieldName compares by value and case-sensitively.
        /// </summary>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
			
            if (first.GUID != second.GUID) return false; 
			
            if (first.DisplaySystemReportGroupGUID != second.DisplaySystemReportGroupGUID) return false; 
			
            if (first.Sort != second.Sort) return false; 
			
            if (first.FieldName != second.FieldName) return false; 
			    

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
