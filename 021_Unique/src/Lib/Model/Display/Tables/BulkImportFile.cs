/*
 * Maps one row of the BulkImportFile table onto an object through NPoco attributes, keyed by a
 * Guid the object creates for itself. Every property setter stores its private field and then
 * passes the column name to MarkColumnModified from the CairsDBRecord base. Each assignment, the
 * constructor's included, is therefore reported under the same name the Column attribute uses.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BulkImportFile")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportFile : CairsDBRecord<BulkImportFile>
    {
        /// <summary>
        /// Goes through the GUID setter rather than the field, so MarkColumnModified("GUID") has
        /// already been called when construction ends. Because the key is not auto-increment, NPoco
        /// takes this value as the key instead of reading one back from the database.
        /// </summary>
        public BulkImportFile()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        /// <summary>
        /// The string passed to MarkColumnModified repeats the Column name letter for letter.
        /// Renaming one without the other makes the setter report a name the mapping does not use.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        private string _Import_Project_File_Name;
        [Column("Import_Project_File_Name")]
        public string Import_Project_File_Name
        {
            get { return _Import_Project_File_Name; }
            set { _Import_Project_File_Name = value; MarkColumnModified("Import_Project_File_Name"); }
        }

        private string _Import_Project_Folder_Path;
        [Column("Import_Project_Folder_Path")]
        public string Import_Project_Folder_Path
        {
            get { return _Import_Project_Folder_Path; }
            set { _Import_Project_Folder_Path = value; MarkColumnModified("Import_Project_Folder_Path"); }
        }

        private System.Guid? _SetTemplateGUID;
        [Column("SetTemplateGUID")]
        public System.Guid? SetTemplateGUID
        {
            get { return _SetTemplateGUID; }
            set { _SetTemplateGUID = value; MarkColumnModified("SetTemplateGUID"); }
        }

        /// <summary>
        /// The four timestamps are nullable and set independently. Nothing here keeps a completion
        /// time after its start, or the import after the upload, and assigning null still calls
        /// MarkColumnModified.
        /// </summary>
        private System.DateTime? _Upload_Start_Date_Time;
        [Column("Upload_Start_Date_Time")]
        public System.DateTime? Upload_Start_Date_Time
        {
            get { return _Upload_Start_Date_Time; }
            set { _Upload_Start_Date_Time = value; MarkColumnModified("Upload_Start_Date_Time"); }
        }

        private System.DateTime? _Upload_Completion_Date_Time;
        [Column("Upload_Completion_Date_Time")]
        public System.DateTime? Upload_Completion_Date_Time
        {
            get { return _Upload_Completion_Date_Time; }
            set { _Upload_Completion_Date_Time = value; MarkColumnModified("Upload_Completion_Date_Time"); }
        }

        private System.DateTime? _Import_Start_Date_Time;
        [Column("Import_Start_Date_Time")]
        public System.DateTime? Import_Start_Date_Time
        {
            get { return _Import_Start_Date_Time; }
            set { _Import_Start_Date_Time = value; MarkColumnModified("Import_Start_Date_Time"); }
        }

        private System.DateTime? _Import_Completion_Date_Time;
        [Column("Import_Completion_Date_Time")]
        public System.DateTime? Import_Completion_Date_Time
        {
            get { return _Import_Completion_Date_Time; }
            set { _Import_Completion_Date_Time = value; MarkColumnModified("Import_Completion_Date_Time"); }
        }
    }
}
