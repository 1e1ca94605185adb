using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.StandardReportList
{
    /// <summary>
    /// Column names of the StandardReportList view as constants. Each value must equal the matching
    /// Column and ColumnAttribute string on DTOBasic below. Because these are const, callers in
    /// other assemblies keep the old text after a change until they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardReportList";

        #region Field Constants
        public const string FdGUID = "GUID";
        public const string FdStandardReportName = "Standard_Report_Name";
        public const string FdStandardReportType = "Standard_Report_Type";
        public const string FdStandardReportDescription = "Standard_Report_Description";
        public const string FdFileName = "File_Name";
        public const string FdFileType = "File_Type";
        /// <summary>
        /// Scheduled_Month maps to a nullable byte, and nothing in this file limits it to the
        /// months of a year.
        /// </summary>
        public const string FdScheduledMonth = "Scheduled_Month";
        public const string FdScheduledDayofWeek = "Scheduled_Day_of_Week";
        /// <summary>
        /// Scheduled_Start_Time maps to a string, so this file does not check the time format.
        /// </summary>
        public const string FdScheduledStartTime = "Scheduled_Start_Time";
        #endregion
    }

    /// <summary>
    /// Instance counterpart of SchemaDef for building query text. Each Fn method returns the bare
    /// column name, or the name prefixed with the view name when includeTableName is true. For
    /// example, FnFileName(true) gives "StandardReportList.File_Name". Every method writes the
    /// prefix out itself instead of calling TableOrViewName(), so renaming the view means editing
    /// each line.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "StandardReportList"; }

        #region Field Functions
        public string FnGUID(bool includeTableName = false) { string retVal = "GUID"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        public string FnStandardReportName(bool includeTableName = false) { string retVal = "Standard_Report_Name"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        public string FnStandardReportType(bool includeTableName = false) { string retVal = "Standard_Report_Type"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        public string FnStandardReportDescription(bool includeTableName = false) { string retVal = "Standard_Report_Description"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        public string FnFileName(bool includeTableName = false) { string retVal = "File_Name"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        public string FnFileType(bool includeTableName = false) { string retVal = "File_Type"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        public string FnScheduledMonth(bool includeTableName = false) { string retVal = "Scheduled_Month"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        public string FnScheduledDayofWeek(bool includeTableName = false) { string retVal = "Scheduled_Day_of_Week"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        public string FnScheduledStartTime(bool includeTableName = false) { string retVal = "Scheduled_Start_Time"; if (includeTableName) { retVal = "StandardReportList." + retVal; } return retVal; }
        #endregion
    }

    /// <summary>
    /// Row of the StandardReportList view: a report's name, type, output file and schedule. The
    /// same dual-attribute rule applies: Column and ColumnAttribute must name the same column, and
    /// under ExplicitColumns an unattributed property is not mapped by NPoco.
    /// </summary>
    [Serializable]
    [TableOrView("StandardReportList")]  //Reflection
    [TableName("StandardReportList")] //NPoco
    [ExplicitColumns] //NPoco
    public class DTOBasic : IDTOBase, GUIDField
    {
        ///<summary>
        ///A unique 128-bit number that the application uses to identify each record in the database.
        ///</summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        ///The name of each report that displays for the user
        ///</summary>
        [Unique.Lib.NPoco.Column("Standard_Report_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Report_Name")]
        public string StandardReportName { get; set; }

        ///<summary>
        ///A code that identifies the type of standard report.
        ///</summary>
        [Unique.Lib.NPoco.Column("Standard_Report_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Report_Type")]
        public string StandardReportType { get; set; }

        ///<summary>
        ///The description of the standard report
        ///</summary>
        [Unique.Lib.NPoco.Column("Standard_Report_Description")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Report_Description")]
        public string StandardReportDescription { get; set; }

        ///<summary>
        ///The file name of the report 
        ///</summary>
        [Unique.Lib.NPoco.Column("File_Name")]
        [Unique.Utilities.DTO.Reflection.Column("File_Name")]
        public string FileName { get; set; }

        ///<summary>
        ///The file type of the report.  For example:  PDF or CSV
        ///</summary>
        [Unique.Lib.NPoco.Column("File_Type")]
        [Unique.Utilities.DTO.Reflection.Column("File_Type")]
        public string FileType { get; set; }

        ///<summary>
        ///The month of the year that the report is scheduled to execute.
        ///</summary>
        [Unique.Lib.NPoco.Column("Scheduled_Month")]
        [Unique.Utilities.DTO.Reflection.Column("Scheduled_Month")]
        public byte? ScheduledMonth { get; set; }

        ///<summary>
        ///The day of the week that the report is scheduled to execute.
        ///</summary>
        [Unique.Lib.NPoco.Column("Scheduled_Day_of_Week")]
        [Unique.Utilities.DTO.Reflection.Column("Scheduled_Day_of_Week")]
        public byte? ScheduledDayofWeek { get; set; }

        ///<summary>
        ///The time of the day that the report is scheduled to execute.
        ///</summary>
        [Unique.Lib.NPoco.Column("Scheduled_Start_Time")]
        [Unique.Utilities.DTO.Reflection.Column("Scheduled_Start_Time")]
        public string ScheduledStartTime { get; set; }

        public DTOBasic Copy()
        {
            // A shallow copy is independent here because all fields are strings or nullable value
            // types.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
        /// <summary>
        /// The explicit constructor only forwards to CommonQuery's parameterless constructor.
        /// </summary>
        public Query() : base() { }
    }
}
