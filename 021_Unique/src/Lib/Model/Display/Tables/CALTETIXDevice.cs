/*
 * Maps one row of the CALTETIXDevice table to an object for the NPoco layer. The class attributes
 * name the table, make GUID a primary key that the application supplies rather than the database,
 * and limit mapping to properties that carry a Column attribute. Each property wraps a private
 * field, and every setter stores the value and then passes the column's name to MarkColumnModified
 * on the CairsDBRecord base. The constructor assigns a fresh key through the same setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXDevice")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXDevice : CairsDBRecord<CALTETIXDevice>
    {
        /// <summary>
        /// Assigns through the GUID property rather than the field, so a new instance already has a
        /// unique key and the GUID column is marked modified before anything else is set.
        /// </summary>
        public CALTETIXDevice()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // There is no equality check, so assigning the current value again still reports the
            // column as modified. The string passed matches the Column attribute, so renaming a
            // column means changing both places.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        /// <summary>
        /// This key is non-nullable, unlike the set-type and LAN keys, so the row always carries a
        /// value even if none was assigned.
        /// </summary>
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _CALTETIXSetTypeGUID;
        /// <summary>
        /// Nullable, so a device can be stored with no set-type link; null stays null rather than
        /// becoming a default Guid.
        /// </summary>
        [Column("CALTETIXSetTypeGUID")]
        public System.Guid? CALTETIXSetTypeGUID
        {
            get { return _CALTETIXSetTypeGUID; }
            set { _CALTETIXSetTypeGUID = value; MarkColumnModified("CALTETIXSetTypeGUID"); }
        }

        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _CALTETIX_Device_Name;
        [Column("CALTETIX_Device_Name")]
        public string CALTETIX_Device_Name
        {
            get { return _CALTETIX_Device_Name; }
            set { _CALTETIX_Device_Name = value; MarkColumnModified("CALTETIX_Device_Name"); }
        }

        private int _CALTETIX_Device_Type;
        /// <summary>
        /// Stored as a plain int, and the setter has no range check, so any value, negatives
        /// included, is written as given.
        /// </summary>
        [Column("CALTETIX_Device_Type")]
        public int CALTETIX_Device_Type
        {
            get { return _CALTETIX_Device_Type; }
            set { _CALTETIX_Device_Type = value; MarkColumnModified("CALTETIX_Device_Type"); }
        }

        private System.Guid? _CALTETIXLanGUID;
        /// <summary>
        /// Nullable like CALTETIXSetTypeGUID, so a device need not be linked to a LAN.
        /// </summary>
        [Column("CALTETIXLanGUID")]
        public System.Guid? CALTETIXLanGUID
        {
            get { return _CALTETIXLanGUID; }
            set { _CALTETIXLanGUID = value; MarkColumnModified("CALTETIXLanGUID"); }
        }

        private bool _CALTETIX_Device_Configured;
        /// <summary>
        /// Starts false on a new instance, because the constructor sets only GUID.
        /// </summary>
        [Column("CALTETIX_Device_Configured")]
        public bool CALTETIX_Device_Configured
        {
            get { return _CALTETIX_Device_Configured; }
            set { _CALTETIX_Device_Configured = value; MarkColumnModified("CALTETIX_Device_Configured"); }
        }

        private string _CALTETIX_Device_Software_Version;
        [Column("CALTETIX_Device_Software_Version")]
        public string CALTETIX_Device_Software_Version
        {
            get { return _CALTETIX_Device_Software_Version; }
            set { _CALTETIX_Device_Software_Version = value; MarkColumnModified("CALTETIX_Device_Software_Version"); }
        }

        private string _CALTETIX_Device_Description;
        [Column("CALTETIX_Device_Description")]
        public string CALTETIX_Device_Description
        {
            get { return _CALTETIX_Device_Description; }
            set { _CALTETIX_Device_Description = value; MarkColumnModified("CALTETIX_Device_Description"); }
        }
    }
}
