/*
 * Maps a row of Equipment_Service_Set_Type_Assoc, whose primary key is the pair BillableCostGUID
 * and SetTypeGUID. No constructor fills either Guid, so both keep their defaults until a caller
 * assigns them. Each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Equipment_Service_Set_Type_Assoc")]
    [PrimaryKey("BillableCostGUID,SetTypeGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceSetTypeAssoc : CairsDBRecord<EquipmentServiceSetTypeAssoc>
    {
        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        private System.Guid _BillableCostGUID;
        [Column("BillableCostGUID")]
        public System.Guid BillableCostGUID
        {
            get { return _BillableCostGUID; }
            set { _BillableCostGUID = value; MarkColumnModified("BillableCostGUID"); }
        }
    }
}
