/*
 * Maps the Template411 table, whose rows hold a template name, a byte-valued Format_411 column, a
 * path, a file name and three flags. SchemaDef and SchemaName give the table and column names as
 * literals, DTOBasic carries a row under two attribute sets, Compare checks two rows column by
 * column and Query returns a helper typed with DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.Template411 {
	public class SchemaDef {
		public const string TableOrViewName = "Template411";

        public const string FdGUID = "GUID";
        public const string FdTemplateName = "Template_Name";
        public const string FdFormat411 = "Format_411";
        public const string FdPath = "Path";
        public const string FdFileName = "File_Name";
        public const string FdUsePhoneBook = "Use_Phone_Book";
        public const string FdShowHeader = "Show_Header";
        public const string FdRunOnSchedule = "Run_On_Schedule";
    }
    
    public class SchemaName {
		 public string TableOrViewName() {return "Template411";}

        public string FnGUID(bool includeTableName = false)
        {
            string names = "GUID";
            if (includeTableName) names = "Template411." + names;
            return names;
        }

        public string FnTemplateName(bool includeTableName = false)
        {
            string names = "Template_Name";
            if (includeTableName) names = "Template411." + names;
            return names;
        }

        /// <summary>
        /// FnFormat411(true) yields "Template411.Format_411"; the column keeps its underscore while
        /// the property is named Format411.
        /// </summary>
        public string FnFormat411(bool includeTableName = false)
        {
            string names = "Format_411";
            if (includeTableName) names = "Template411." + names;
            return names;
        }

        public string FnPath(bool includeTableName = false)
        {
            string names = "Path";
            if (includeTableName) names = "Template411." + names;
            return names;
        }

        public string FnFileName(bool includeTableName = false)
        {
            string names = "File_Name";
            if (includeTableName) names = "Template411." + names;
            return names;
        }

        public string FnUsePhoneBook(bool includeTableName = false)
        {
            string names = "Use_Phone_Book";
            if (includeTableName) names = "Template411." + names;
            return names;
        }

        public string FnShowHeader(bool includeTableName = false)
        {
            string names = "Show_Header";
            if (includeTableName) names = "Template411." + names;
            return names;
        }

        public string FnRunOnSchedule(bool includeTableName = false)
        {
            string names = "Run_On_Schedule";
            if (includeTableName) names = "Template411." + names;
            return names;
        }
        
    }
	
    /// <summary>
    /// Each property carries two Column attributes naming the same column, and both attribute sets
    /// name GUID as the primary key; they must be kept equal to each other and to SchemaDef.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("Template411")]
    [Unique.Lib.NPoco.TableName("Template411")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Template_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Template_Name")]
        public string TemplateName { get; set; }

        /// <summary>
        /// Format411 is a byte, so it can hold only 0 to 255; no meaning is given to its values in
        /// this class.
        /// </summary>
        [Unique.Lib.NPoco.Column("Format_411")]
        [Unique.Utilities.DTO.Reflection.Column("Format_411")]
        public byte Format411 { get; set; }

        /// <summary>
        /// Path and FileName are separate string columns; nothing here joins them or checks that
        /// either is set.
        /// </summary>
        [Unique.Lib.NPoco.Column("Path")]
        [Unique.Utilities.DTO.Reflection.Column("Path")]
        public string Path { get; set; }

        [Unique.Lib.NPoco.Column("File_Name")]
        [Unique.Utilities.DTO.Reflection.Column("File_Name")]
        public string FileName { get; set; }

        /// <summary>
        /// The three flags are non-nullable bools, so a newly constructed row starts with all of
        /// them false.
        /// </summary>
        [Unique.Lib.NPoco.Column("Use_Phone_Book")]
        [Unique.Utilities.DTO.Reflection.Column("Use_Phone_Book")]
        public bool UsePhoneBook { get; set; }

        [Unique.Lib.NPoco.Column("Show_Header")]
        [Unique.Utilities.DTO.Reflection.Column("Show_Header")]
        public bool ShowHeader { get; set; }

        [Unique.Lib.NPoco.Column("Run_On_Schedule")]
        [Unique.Utilities.DTO.Reflection.Column("Run_On_Schedule")]
        public bool RunOnSchedule { get; set; }

        /// <summary>
        /// Every property is a value type or an immutable string, so the shallow MemberwiseClone
        /// gives a copy that can be edited without affecting the original.
        /// </summary>
        public DTOBasic Copy() {
		  return (DTOBasic) this.MemberwiseClone();
		}
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first differing column in declaration order. Format411 and the flags
        /// compare by value; TemplateName, Path and FileName compare as strings ordinally and
        /// case-sensitively, so two nulls match but null and an empty string do not. A null row
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TemplateName != second.TemplateName) return false;
            if (first.Format411 != second.Format411) return false;
            if (first.Path != second.Path) return false;
            if (first.FileName != second.FileName) return false;
            if (first.UsePhoneBook != second.UsePhoneBook) return false;
            if (first.ShowHeader != second.ShowHeader) return false;
            if (first.RunOnSchedule != second.RunOnSchedule) return false;

            return true;

        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new helper on every call; nothing is cached between calls.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.Template411.SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.Template411.SchemaName>();
        }

    }
}
