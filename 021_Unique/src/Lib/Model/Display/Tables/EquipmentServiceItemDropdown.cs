/*
 * Maps each row of the EquipmentServiceItemDropdown source onto five properties, two Guid
 * identifiers and three strings, with each setter reporting its column to the CairsDBRecord base
 * through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [ExplicitColumns] means only members carrying [Column] are mapped, and no [PrimaryKey] is
    /// declared here, unlike EquipmentServiceMain.
    /// </summary>
    [Serializable]
    [TableName("EquipmentServiceItemDropdown")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemDropdown : CairsDBRecord<EquipmentServiceItemDropdown>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The setter stores the value first and then marks the column, and it does so on every
            // assignment, even when the new value equals the old one.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Equipment_or_Service_ID;
        [Column("Equipment_or_Service_ID")]
        public string Equipment_or_Service_ID
        {
            get { return _Equipment_or_Service_ID; }
            set { _Equipment_or_Service_ID = value; MarkColumnModified("Equipment_or_Service_ID"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private string _Property_Identifier;
        [Column("Property_Identifier")]
        public string Property_Identifier
        {
            get { return _Property_Identifier; }
            set { _Property_Identifier = value; MarkColumnModified("Property_Identifier"); }
        }

        /// <summary>
        /// A non-nullable Guid, so this property cannot hold null the way the Guid? columns in
        /// neighbouring classes can.
        /// </summary>
        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }
    }
}
