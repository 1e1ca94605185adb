/*
 * Maps rows of the StandardReportMain table to DTOBasic and provides SchemaName methods that
 * return its column names, optionally prefixed with the table. The Column and TableOrView
 * attributes take their names from SchemaDef in the same namespace through the Constants alias,
 * while SchemaName spells its names as literals, so renaming a column means changing both.
 * Compare.IsMatch tests two rows field by field, Copy duplicates one and Query.GetHelper returns a
 * helper typed on DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Utilities;
using Constants = Unique.DTO.Table.StandardReportMain;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardReportMain
{
    public class SchemaName //read only names
    {
        public string TableOrViewName() { return "StandardReportMain"; }
        public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "StandardReportMain." + name; }; return name; }
        /// <summary>
        /// FnStandardReportName(true) gives "StandardReportMain.Standard_Report_Name"; the database
        /// name uses underscores, though the property is StandardReportName.
        /// </summary>
        public string FnStandardReportTypeGUID(bool includeTableName = false) { string name = "StandardReportTypeGUID"; if (includeTableName) { name = "StandardReportMain." + name; }; return name; }
        public string FnStandardReportName(bool includeTableName = false) { string name = "Standard_Report_Name"; if (includeTableName) { name = "StandardReportMain." + name; }; return name; }
        public string FnFileNamePrefix(bool includeTableName = false) { string name = "File_Name_Prefix"; if (includeTableName) { name = "StandardReportMain." + name; }; return name; }
        /// <summary>
        /// ReportFileType and Body contain no underscores, so their column and property names are
        /// the same.
        /// </summary>
        public string FnReportFileType(bool includeTableName = false) { string name = "ReportFileType"; if (includeTableName) { name = "StandardReportMain." + name; }; return name; }
        public string FnBody(bool includeTableName = false) { string name = "Body"; if (includeTableName) { name = "StandardReportMain." + name; }; return name; }
        public string FnStandardReportDescription(bool includeTableName = false) { string name = "Standard_Report_Description"; if (includeTableName) { name = "StandardReportMain." + name; }; return name; }

    }

    [Serializable]
    [Utilities.DTO.Reflection.TableOrView(Constants.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Constants.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Utilities.DTO.Reflection.PrimaryKey][Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdGUID)][NPoco.Column(Constants.SchemaDef.FdGUID)]public Guid GUID { get; set; }
        /// <summary>
        /// StandardReportTypeGUID is a non-nullable Guid, so a row always carries a value, which is
        /// Guid.Empty when unset.
        /// </summary>
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportTypeGUID)][NPoco.Column(Constants.SchemaDef.FdStandardReportTypeGUID)]public Guid StandardReportTypeGUID { get; set; }
        /// <summary>
        /// Five of the seven properties are strings and may be null; only GUID and
        /// StandardReportTypeGUID are value types.
        /// </summary>
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportName)][NPoco.Column(Constants.SchemaDef.FdStandardReportName)]public string StandardReportName { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdFileNamePrefix)][NPoco.Column(Constants.SchemaDef.FdFileNamePrefix)]public string FileNamePrefix { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdReportFileType)][NPoco.Column(Constants.SchemaDef.FdReportFileType)]public string ReportFileType { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdBody)][NPoco.Column(Constants.SchemaDef.FdBody)]public string Body { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardReportDescription)][NPoco.Column(Constants.SchemaDef.FdStandardReportDescription)]public string StandardReportDescription { get; set; }

        /// <summary>
        /// The shallow copy shares the five string references with the source, which is harmless
        /// because strings are immutable.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }


    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The ordinal, case-sensitive comparison stops at the first differing field. A change
            // in Body alone, even in letter case, makes IsMatch false, and a null Body matches
            // only another null Body.
            if (first.GUID != second.GUID) return false;
            if (first.StandardReportTypeGUID != second.StandardReportTypeGUID) return false;
            if (first.StandardReportName != second.StandardReportName) return false;
            if (first.FileNamePrefix != second.FileNamePrefix) return false;
            if (first.ReportFileType != second.ReportFileType) return false;
            if (first.Body != second.Body) return false;
            if (first.StandardReportDescription != second.StandardReportDescription) return false;
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        new public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}   //end of namespace
