/*
 * Maps rows of SwitchSyncProject, which ties a named project to one SwitchGUID and holds its
 * settings as flags, small codes and an optional ScriptGUID. GUID is the key and the database does
 * not generate it, so the constructor creates one for each new object. Each setter passes its
 * column name to MarkColumnModified, and that string must match the Column attribute of the same
 * property. SwitchSyncLog and its sibling classes carry a nullable SyncProjectGUID of the same
 * Guid type as this GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncProject")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncProject : CairsDBRecord<SwitchSyncProject>
    {
        /// <summary>
        /// Creates the key through the property, so GUID is passed to MarkColumnModified during
        /// construction. Assigning GUID later replaces it.
        /// </summary>
        public SwitchSyncProject()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _ProjectName;
        [Column("ProjectName")]
        public string ProjectName
        {
            get { return _ProjectName; }
            set { _ProjectName = value; MarkColumnModified("ProjectName"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// SwitchType is an int here but a byte in SwitchSyncLog and SwitchSyncLog_EWSD. An
        /// unchecked cast of 300 to byte gives 44, so values above 255 do not survive that copy.
        /// </summary>
        private int _SwitchType;
        [Column("SwitchType")]
        public int SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        private System.Guid? _ScriptGUID;
        [Column("ScriptGUID")]
        public System.Guid? ScriptGUID
        {
            get { return _ScriptGUID; }
            set { _ScriptGUID = value; MarkColumnModified("ScriptGUID"); }
        }

        private int _Action;
        [Column("Action")]
        public int Action
        {
            get { return _Action; }
            set { _Action = value; MarkColumnModified("Action"); }
        }

        /// <summary>
        /// AutoUpdate is a plain bool and always has a value, while SingleRecordSync is a bool?
        /// that can be null, so callers reading it must decide what null means.
        /// </summary>
        private bool _AutoUpdate;
        [Column("AutoUpdate")]
        public bool AutoUpdate
        {
            get { return _AutoUpdate; }
            set { _AutoUpdate = value; MarkColumnModified("AutoUpdate"); }
        }

        private bool? _SingleRecordSync;
        [Column("SingleRecordSync")]
        public bool? SingleRecordSync
        {
            get { return _SingleRecordSync; }
            set { _SingleRecordSync = value; MarkColumnModified("SingleRecordSync"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Comparison_Type and End_Of_Line_Characters are bytes holding 0 to 255, and nothing in
        /// this class defines or checks which values are allowed.
        /// </summary>
        private byte _Comparison_Type;
        [Column("Comparison_Type")]
        public byte Comparison_Type
        {
            get { return _Comparison_Type; }
            set { _Comparison_Type = value; MarkColumnModified("Comparison_Type"); }
        }

        private byte _End_Of_Line_Characters;
        [Column("End_Of_Line_Characters")]
        public byte End_Of_Line_Characters
        {
            get { return _End_Of_Line_Characters; }
            set { _End_Of_Line_Characters = value; MarkColumnModified("End_Of_Line_Characters"); }
        }

        private bool _Use_Advanced_Sync_Options;
        [Column("Use_Advanced_Sync_Options")]
        public bool Use_Advanced_Sync_Options
        {
            get { return _Use_Advanced_Sync_Options; }
            set { _Use_Advanced_Sync_Options = value; MarkColumnModified("Use_Advanced_Sync_Options"); }
        }
    }
}
