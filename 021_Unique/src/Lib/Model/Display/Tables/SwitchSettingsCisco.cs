/*
 * Maps one row of the SwitchSettingsCisco table to an object whose boolean columns hold per-switch
 * sync choices, tied to a switch by SwitchGUID. Each property setter stores the value and then
 * passes the column name to MarkColumnModified from the CairsDBRecord base, so every assignment is
 * reported, including the one in the constructor. With ExplicitColumns, only members that carry a
 * Column attribute take part in the mapping.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// PrimaryKey with AutoIncrement off means the GUID key comes from the object, not from the
    /// database, and the constructor supplies it.
    /// </summary>
    [Serializable]
    [TableName("SwitchSettingsCisco")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSettingsCisco : CairsDBRecord<SwitchSettingsCisco>
    {
        /// <summary>
        /// Each new object gets a fresh random GUID through the property setter, so GUID is
        /// reported to MarkColumnModified before any other column.
        /// </summary>
        public SwitchSettingsCisco()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The setter does not compare the old and new values, so assigning an unchanged value
            // still reports the column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// The four flags start as false until they are set, so every sync option is off on a new
        /// object.
        /// </summary>
        private bool _Sync_Only_Changes;
        [Column("Sync_Only_Changes")]
        public bool Sync_Only_Changes
        {
            get { return _Sync_Only_Changes; }
            set { _Sync_Only_Changes = value; MarkColumnModified("Sync_Only_Changes"); }
        }

        private bool _Sync_Registration_Login_Information;
        [Column("Sync_Registration_Login_Information")]
        public bool Sync_Registration_Login_Information
        {
            get { return _Sync_Registration_Login_Information; }
            set { _Sync_Registration_Login_Information = value; MarkColumnModified("Sync_Registration_Login_Information"); }
        }

        private bool _Sync_Registration_Extension_Mobility;
        [Column("Sync_Registration_Extension_Mobility")]
        public bool Sync_Registration_Extension_Mobility
        {
            get { return _Sync_Registration_Extension_Mobility; }
            set { _Sync_Registration_Extension_Mobility = value; MarkColumnModified("Sync_Registration_Extension_Mobility"); }
        }

        private bool _Sync_Product_Specific_Configuration_Layout;
        [Column("Sync_Product_Specific_Configuration_Layout")]
        public bool Sync_Product_Specific_Configuration_Layout
        {
            get { return _Sync_Product_Specific_Configuration_Layout; }
            set { _Sync_Product_Specific_Configuration_Layout = value; MarkColumnModified("Sync_Product_Specific_Configuration_Layout"); }
        }
    }
}
