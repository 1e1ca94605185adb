/*
 * Maps a row of the SwitchSyncScriptArgs table to a parameter name and a default value keyed by a
 * SwitchSyncProject GUID; note that the table name is plural while the class name is singular.
 * Setters store values and call MarkColumnModified with the column name. The constructor assigns a
 * new GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncScriptArgs")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncScriptArg : CairsDBRecord<SwitchSyncScriptArg>
    {
        public SwitchSyncScriptArg()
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

        private System.Guid _SwitchSyncProjectGUID;
        [Column("SwitchSyncProjectGUID")]
        public System.Guid SwitchSyncProjectGUID
        {
            get { return _SwitchSyncProjectGUID; }
            set { _SwitchSyncProjectGUID = value; MarkColumnModified("SwitchSyncProjectGUID"); }
        }

        /// <summary>
        /// The name and the default value are strings with no checks, so nothing here prevents
        /// duplicate parameter names under the same project.
        /// </summary>
        private string _Script_Parameter_Name;
        [Column("Script_Parameter_Name")]
        public string Script_Parameter_Name
        {
            get { return _Script_Parameter_Name; }
            set { _Script_Parameter_Name = value; MarkColumnModified("Script_Parameter_Name"); }
        }

        private string _Default_Value;
        [Column("Default_Value")]
        public string Default_Value
        {
            get { return _Default_Value; }
            set { _Default_Value = value; MarkColumnModified("Default_Value"); }
        }
    }
}
