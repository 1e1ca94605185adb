/*
 * Maps a SwitchHuntGroupHiPath row with a generated key, a SwitchGUID and a hunt group name, which
 * is fewer columns than SwitchHuntGroup has. Setters report each change to the CairsDBRecord base
 * by column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchHuntGroupHiPath")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHuntGroupHiPath : CairsDBRecord<SwitchHuntGroupHiPath>
    {
        /// <summary>
        /// With AutoIncrement = false the key must come from code, so each new instance gets a
        /// fresh Guid through the setter.
        /// </summary>
        public SwitchHuntGroupHiPath()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Hunt_Group_Name;
        [Column("Hunt_Group_Name")]
        public string Hunt_Group_Name
        {
            get { return _Hunt_Group_Name; }
            set { _Hunt_Group_Name = value; MarkColumnModified("Hunt_Group_Name"); }
        }
    }
}
