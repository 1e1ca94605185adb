/*
 * Maps a row of the Profile_Switch_Script_Association table, which links a profile GUID, a switch
 * GUID and a script GUID under a separate GUID key. The table name is singular and uses
 * underscores, unlike the class name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Profile_Switch_Script_Association")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileSwitchScriptAssoc : CairsDBRecord<ProfileSwitchScriptAssoc>
    {
        /// <summary>
        /// A random key is created on construction because the database does not generate it.
        /// </summary>
        public ProfileSwitchScriptAssoc()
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

        private System.Guid _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// None of the three reference GUIDs is nullable, so each holds a value even before it is
        /// assigned.
        /// </summary>
        private System.Guid _ScriptGUID;
        [Column("ScriptGUID")]
        public System.Guid ScriptGUID
        {
            get { return _ScriptGUID; }
            set { _ScriptGUID = value; MarkColumnModified("ScriptGUID"); }
        }
    }
}
