/*
 * Maps the EquipmentServiceItemInUse source onto a single non-nullable Guid column, with no GUID
 * property of its own and no declared primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentServiceItemInUse")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemInUse : CairsDBRecord<EquipmentServiceItemInUse>
    {
        private System.Guid _EquipmentServiceItemGUID;
        [Column("EquipmentServiceItemGUID")]
        public System.Guid EquipmentServiceItemGUID
        {
            get { return _EquipmentServiceItemGUID; }
            set { _EquipmentServiceItemGUID = value; MarkColumnModified("EquipmentServiceItemGUID"); }
        }
    }
}
