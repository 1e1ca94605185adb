/*
 * Maps the DisplaySystemReportGroup table: a GUID key plus two text columns. SchemaDef holds the
 * names, and SchemaName returns them bare or prefixed with the table. DTOBasic is the row bound to
 * those columns, Compare matches two rows field by field, and Query returns a helper typed on
 * DTOBasic and SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;


namespace Unique.DTO.Table.DisplaySystemReportGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "DisplaySystemReportGroup";

        public const string FdGUID = "GUID";
        /// <summary>
        /// The column text is "Display_Key" with an underscore, unlike the "DisplayKey" column of
        /// DisplayCustomization, so take the name from this table's SchemaDef rather than sharing
        /// it between tables.
        /// </summary>
        public const string FdDisplayKey = "Display_Key";
        public const string FdReportName = "Report_Name";

    }
    public class SchemaName
    {
        public string TableOrViewName ()
        {
            return Unique.DTO.Table.DisplaySystemReportGroup.SchemaDef.TableOrViewName;
        }
        public string FnGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplaySystemReportGroup.SchemaDef.FdGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplaySystemReportGroup.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        /// <summary>
        /// FnDisplayKey(true) yields "DisplaySystemReportGroup.Display_Key", and without the flag
        /// it yields "Display_Key".
        /// </summary>
        public string FnDisplayKey (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplaySystemReportGroup.SchemaDef.FdDisplayKey;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplaySystemReportGroup.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnReportName (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplaySystemReportGroup.SchemaDef.FdReportName;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplaySystemReportGroup.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
    }
	
    /// <summary>
    /// Keyed on the GUID column, which is marked both by the NPoco PrimaryKey attribute on the
    /// class and by the reflection PrimaryKey attribute on the GUID property.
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
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDisplayKey)][Unique.Lib.NPoco.Column(SchemaDef.FdDisplayKey)] public String DisplayKey { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReportName)][Unique.Lib.NPoco.Column(SchemaDef.FdReportName)] public String ReportName { get; set; }
	


        /// <summary>
        /// Makes a shallow copy. The members are a Guid and two strings, so nothing mutable is
        /// shared.
        /// </summary>
        public DTOBasic Copy ()
        {
            return (DTOBasic)this.MemberwiseClone ();
        }
    }

    public class Compare
    {

        /// <summary>
        /// Both rows must be non-null. Strings compare by value and case-sensitively, and two null
        /// strings count as equal.
        /// </summary>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
			
            if (first.GUID != second.GUID) return false; 
			
            if (first.DisplayKey != second.DisplayKey) return false; 
			
            if (first.ReportName != second.ReportName) return false; 
			    

            return true;

        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper instance on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
