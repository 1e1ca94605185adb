/*
 * Maps one row of the WorkOrderAssetReservation table, which links an asset to a work order, onto
 * a record type. Each property setter stores its value and reports the column name to the base
 * record through MarkColumnModified. A row is identified by the pair AssetGUID and WorkOrderGUID,
 * and the caller supplies both.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderAssetReservation")]
    [PrimaryKey("AssetGUID,WorkOrderGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderAssetReservation : CairsDBRecord<WorkOrderAssetReservation>
    {
        private System.Guid _WorkOrderGUID;
        [Column("WorkOrderGUID")]
        public System.Guid WorkOrderGUID
        {
            get { return _WorkOrderGUID; }
            set { _WorkOrderGUID = value; MarkColumnModified("WorkOrderGUID"); }
        }

        private System.Guid _AssetGUID;
        [Column("AssetGUID")]
        public System.Guid AssetGUID
        {
            get { return _AssetGUID; }
            set { _AssetGUID = value; MarkColumnModified("AssetGUID"); }
        }

        private string _AssetType;
        [Column("AssetType")]
        public string AssetType
        {
            get { return _AssetType; }
            set { _AssetType = value; MarkColumnModified("AssetType"); }
        }

        private bool _TempReservation;
        [Column("TempReservation")]
        public bool TempReservation
        {
            get { return _TempReservation; }
            set { _TempReservation = value; MarkColumnModified("TempReservation"); }
        }

        /// <summary>
        /// ReservedTime is a non-nullable DateTime, so it reads as DateTime.MinValue until it is
        /// assigned or loaded.
        /// </summary>
        private System.DateTime _ReservedTime;
        [Column("ReservedTime")]
        public System.DateTime ReservedTime
        {
            get { return _ReservedTime; }
            set { _ReservedTime = value; MarkColumnModified("ReservedTime"); }
        }
    }
}
