/*
 * Maps a row of the AutomaticCallDistributionGroup table: a generated GUID key, a Name, a
 * SwitchGUID reference and a Distribution_Type string, with each setter calling MarkColumnModified
 * after it stores its value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AutomaticCallDistributionGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AutomaticCallDistributionGroup : CairsDBRecord<AutomaticCallDistributionGroup>
    {
        public AutomaticCallDistributionGroup()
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

        private string _Name;
        [Column("Name")]
        public string Name
        {
            get { return _Name; }
            set { _Name = value; MarkColumnModified("Name"); }
        }

        /// <summary>
        /// A non-nullable Guid, so every group object holds a switch reference value; unlike GUID,
        /// the constructor does not fill it in.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Distribution_Type;
        [Column("Distribution_Type")]
        public string Distribution_Type
        {
            get { return _Distribution_Type; }
            set { _Distribution_Type = value; MarkColumnModified("Distribution_Type"); }
        }
    }
}
