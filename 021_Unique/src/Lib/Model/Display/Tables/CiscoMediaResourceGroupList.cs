/*
 * Maps a row of the CiscoMediaResourceGroupList table: a generated GUID key, the SwitchGUID it
 * belongs to and one media-resource-group-list name held as a string.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoMediaResourceGroupList")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMediaResourceGroupList : CairsDBRecord<CiscoMediaResourceGroupList>
    {
        public CiscoMediaResourceGroupList()
        {
            // Set through the property so the key column is marked from the start.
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

        private string _Media_Resource_Group_List;
        [Column("Media_Resource_Group_List")]
        public string Media_Resource_Group_List
        {
            get { return _Media_Resource_Group_List; }
            // The literal must match the Column attribute's name. Each assignment, even of an
            // unchanged value, passes it to MarkColumnModified.
            set { _Media_Resource_Group_List = value; MarkColumnModified("Media_Resource_Group_List"); }
        }
    }
}
