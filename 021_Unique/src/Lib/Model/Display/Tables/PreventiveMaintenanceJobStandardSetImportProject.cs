/*
 * Maps rows of the PreventiveMaintenanceJobStandardSetImportProject table, recording an import
 * project's identifier, type, action on existing records, creation time and notes against a job
 * key and switch name. Each setter stores the value and passes the column name to
 * MarkColumnModified. No PrimaryKey attribute or constructor appears, so GUID keeps its default
 * until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobStandardSetImportProject")]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobStandardSetImportProject : CairsDBRecord<PreventiveMaintenanceJobStandardSetImportProject>
    {
        private System.Guid _PreventiveMaintenanceJobGUID;
        [Column("PreventiveMaintenanceJobGUID")]
        public System.Guid PreventiveMaintenanceJobGUID
        {
            get { return _PreventiveMaintenanceJobGUID; }
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Import_Project_Identifier;
        [Column("Import_Project_Identifier")]
        public string Import_Project_Identifier
        {
            get { return _Import_Project_Identifier; }
            set { _Import_Project_Identifier = value; MarkColumnModified("Import_Project_Identifier"); }
        }

        /// <summary>
        /// A short, so it holds values from -32768 to 32767, wider than the byte codes elsewhere; a
        /// new instance reads 0 until set.
        /// </summary>
        private short _Import_Type;
        [Column("Import_Type")]
        public short Import_Type
        {
            get { return _Import_Type; }
            set { _Import_Type = value; MarkColumnModified("Import_Type"); }
        }

        /// <summary>
        /// Byte code from 0 to 255 that reads 0 until set. This class does not define what each
        /// value does.
        /// </summary>
        private byte _Existing_Record_Action;
        [Column("Existing_Record_Action")]
        public byte Existing_Record_Action
        {
            get { return _Existing_Record_Action; }
            set { _Existing_Record_Action = value; MarkColumnModified("Existing_Record_Action"); }
        }

        /// <summary>
        /// Non-nullable, so an unset creation time reads DateTime.MinValue; callers that need a
        /// real time must assign it.
        /// </summary>
        private System.DateTime _Import_Project_Creation_Date_Time;
        [Column("Import_Project_Creation_Date_Time")]
        public System.DateTime Import_Project_Creation_Date_Time
        {
            get { return _Import_Project_Creation_Date_Time; }
            set { _Import_Project_Creation_Date_Time = value; MarkColumnModified("Import_Project_Creation_Date_Time"); }
        }

        /// <summary>
        /// Free text that may be null.
        /// </summary>
        private string _Import_Process_Notes;
        [Column("Import_Process_Notes")]
        public string Import_Process_Notes
        {
            get { return _Import_Process_Notes; }
            set { _Import_Process_Notes = value; MarkColumnModified("Import_Process_Notes"); }
        }
    }
}
