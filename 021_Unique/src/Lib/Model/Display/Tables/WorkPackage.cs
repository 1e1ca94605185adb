/*
 * Maps WorkPackage rows, each tied to a required ProjectGUID and optionally to an order, a package
 * and items such as a circuit, subscriber, account, phone, switch or building through nullable
 * Guids. The GUID key is not auto-incremented, so the constructor creates it with Guid.NewGuid.
 * That assignment runs through the setter, so GUID is marked modified from construction. Cancel
 * and completion dates and request notes complete the row, and every setter stores its value and
 * then calls MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkPackage")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkPackage : CairsDBRecord<WorkPackage>
    {
        /// <summary>
        /// Assigning GUID again after construction replaces the generated key, and
        /// MarkColumnModified is called for GUID both times.
        /// </summary>
        public WorkPackage()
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
        /// ProjectGUID is the only Guid besides the key that cannot be null, so it has no way to
        /// express "no project".
        /// </summary>
        private System.Guid _ProjectGUID;
        [Column("ProjectGUID")]
        public System.Guid ProjectGUID
        {
            get { return _ProjectGUID; }
            set { _ProjectGUID = value; MarkColumnModified("ProjectGUID"); }
        }

        /// <summary>
        /// From here the Guid links are nullable: null means the package has no link of that kind,
        /// and nothing in this class stops several being set at once.
        /// </summary>
        private System.Guid? _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid? OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        private System.Guid? _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid? PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }

        private System.Guid? _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid? SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private System.Guid? _CircuitGUID;
        [Column("CircuitGUID")]
        public System.Guid? CircuitGUID
        {
            get { return _CircuitGUID; }
            set { _CircuitGUID = value; MarkColumnModified("CircuitGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        private System.Guid? _AuthCodeGUID;
        [Column("AuthCodeGUID")]
        public System.Guid? AuthCodeGUID
        {
            get { return _AuthCodeGUID; }
            set { _AuthCodeGUID = value; MarkColumnModified("AuthCodeGUID"); }
        }

        private System.Guid? _CellPhoneGUID;
        [Column("CellPhoneGUID")]
        public System.Guid? CellPhoneGUID
        {
            get { return _CellPhoneGUID; }
            set { _CellPhoneGUID = value; MarkColumnModified("CellPhoneGUID"); }
        }

        private System.Guid? _GeneralTaskGUID;
        [Column("GeneralTaskGUID")]
        public System.Guid? GeneralTaskGUID
        {
            get { return _GeneralTaskGUID; }
            set { _GeneralTaskGUID = value; MarkColumnModified("GeneralTaskGUID"); }
        }

        /// <summary>
        /// Cancel_Date and Completion_Date are independent nullable dates; the class allows both,
        /// either or neither to be set, with no check between them.
        /// </summary>
        private System.DateTime? _Cancel_Date;
        [Column("Cancel_Date")]
        public System.DateTime? Cancel_Date
        {
            get { return _Cancel_Date; }
            set { _Cancel_Date = value; MarkColumnModified("Cancel_Date"); }
        }

        private System.DateTime? _Completion_Date;
        [Column("Completion_Date")]
        public System.DateTime? Completion_Date
        {
            get { return _Completion_Date; }
            set { _Completion_Date = value; MarkColumnModified("Completion_Date"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// WorkPackageDescriptionField maps a Request_Notes column of the same name alongside a
        /// GUID.
        /// </summary>
        private string _Request_Notes;
        [Column("Request_Notes")]
        public string Request_Notes
        {
            get { return _Request_Notes; }
            set { _Request_Notes = value; MarkColumnModified("Request_Notes"); }
        }

        /// <summary>
        /// Like the other optional links, these two Guids are null when absent.
        /// </summary>
        private System.Guid? _AS5300PhoneGUID;
        [Column("AS5300PhoneGUID")]
        public System.Guid? AS5300PhoneGUID
        {
            get { return _AS5300PhoneGUID; }
            set { _AS5300PhoneGUID = value; MarkColumnModified("AS5300PhoneGUID"); }
        }

        private System.Guid? _CiscoPhoneGUID;
        [Column("CiscoPhoneGUID")]
        public System.Guid? CiscoPhoneGUID
        {
            get { return _CiscoPhoneGUID; }
            set { _CiscoPhoneGUID = value; MarkColumnModified("CiscoPhoneGUID"); }
        }
    }
}
