/*
 * Maps a SwitchScriptActionArgAssoc row that ties a Parameter_Name and a Related_Field to a
 * ScriptGUID and to a SwitchScriptActnAssocGUID, under its own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchScriptActionArgAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptActionArgAssoc : CairsDBRecord<SwitchScriptActionArgAssoc>
    {
        /// <summary>
        /// Seeds GUID with a random value through the setter, because the key is declared with
        /// AutoIncrement off.
        /// </summary>
        public SwitchScriptActionArgAssoc()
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

        /// <summary>
        /// SwitchScriptActnAssocGUID is non-nullable, so an unset link stays Guid.Empty rather than
        /// null.
        /// </summary>
        private System.Guid _SwitchScriptActnAssocGUID;
        [Column("SwitchScriptActnAssocGUID")]
        public System.Guid SwitchScriptActnAssocGUID
        {
            get { return _SwitchScriptActnAssocGUID; }
            set { _SwitchScriptActnAssocGUID = value; MarkColumnModified("SwitchScriptActnAssocGUID"); }
        }

        private System.Guid _ScriptGUID;
        [Column("ScriptGUID")]
        public System.Guid ScriptGUID
        {
            get { return _ScriptGUID; }
            set { _ScriptGUID = value; MarkColumnModified("ScriptGUID"); }
        }

        /// <summary>
        /// Parameter_Name and Related_Field are plain strings. Nothing here checks them against
        /// other rows.
        /// </summary>
        private string _Parameter_Name;
        [Column("Parameter_Name")]
        public string Parameter_Name
        {
            get { return _Parameter_Name; }
            set { _Parameter_Name = value; MarkColumnModified("Parameter_Name"); }
        }

        private string _Related_Field;
        [Column("Related_Field")]
        public string Related_Field
        {
            get { return _Related_Field; }
            set { _Related_Field = value; MarkColumnModified("Related_Field"); }
        }
    }
}
