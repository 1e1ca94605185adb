/*
 * Maps a row of the EquipmentImages table (the table name is plural, unlike the class) holding
 * binary image data tied to a billable cost through BillableCostGuid. Because the key is not
 * auto-incremented, the constructor assigns a new GUID through the setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentImages")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentImage : CairsDBRecord<EquipmentImage>
    {
        public EquipmentImage()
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
        /// Non-nullable, so every instance carries some BillableCostGuid value, the default if
        /// never assigned.
        /// </summary>
        private System.Guid _BillableCostGuid;
        [Column("BillableCostGuid")]
        public System.Guid BillableCostGuid
        {
            get { return _BillableCostGuid; }
            set { _BillableCostGuid = value; MarkColumnModified("BillableCostGuid"); }
        }

        /// <summary>
        /// The setter keeps the array reference it is given. Changing bytes inside that array later
        /// bypasses the setter, so only a fresh assignment reaches MarkColumnModified.
        /// </summary>
        private byte[] _Image;
        [Column("Image")]
        public byte[] Image
        {
            get { return _Image; }
            set { _Image = value; MarkColumnModified("Image"); }
        }
    }
}
