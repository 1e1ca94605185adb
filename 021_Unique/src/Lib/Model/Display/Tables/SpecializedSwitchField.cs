/*
 * Represents one row of Service_Order_Original_Request_Details_Specialized_Switch. Every column,
 * including the equipment, port and number fields, is typed as string. Each setter stores the
 * value and reports its column name to the inherited MarkColumnModified. The class has no key
 * attribute, GUID column or constructor, so it carries no identifier of its own and assigns no
 * starting values.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class name is far shorter than the table name. TableName is what ties the two, and
    /// ExplicitColumns keeps unmarked members out of the mapping.
    /// </summary>
    [Serializable]
    [TableName("Service_Order_Original_Request_Details_Specialized_Switch")]
    [ExplicitColumns]
    [DisplayModel]
    public class SpecializedSwitchField : CairsDBRecord<SpecializedSwitchField>
    {
        /// <summary>
        /// Typed as string, so whatever text the column holds is passed through unchanged. == on
        /// strings is case-sensitive and ordinal, so "Yes" and "yes" compare unequal.
        /// </summary>
        private string _EquipmentBillable;
        [Column("EquipmentBillable")]
        public string EquipmentBillable
        {
            get { return _EquipmentBillable; }
            set { _EquipmentBillable = value; MarkColumnModified("EquipmentBillable"); }
        }

        private string _ExistingEquipment;
        [Column("ExistingEquipment")]
        public string ExistingEquipment
        {
            get { return _ExistingEquipment; }
            set { _ExistingEquipment = value; MarkColumnModified("ExistingEquipment"); }
        }

        /// <summary>
        /// PrimaryDN is plain text too, and nothing here checks its length or characters before it
        /// is stored.
        /// </summary>
        private string _PrimaryDN;
        [Column("PrimaryDN")]
        public string PrimaryDN
        {
            get { return _PrimaryDN; }
            set { _PrimaryDN = value; MarkColumnModified("PrimaryDN"); }
        }

        private string _CurrentPort;
        [Column("CurrentPort")]
        public string CurrentPort
        {
            get { return _CurrentPort; }
            set { _CurrentPort = value; MarkColumnModified("CurrentPort"); }
        }

        private string _ButtonNumberOriginType;
        [Column("ButtonNumberOriginType")]
        public string ButtonNumberOriginType
        {
            get { return _ButtonNumberOriginType; }
            set { _ButtonNumberOriginType = value; MarkColumnModified("ButtonNumberOriginType"); }
        }

        private string _ButtonNumberExist;
        [Column("ButtonNumberExist")]
        public string ButtonNumberExist
        {
            get { return _ButtonNumberExist; }
            set { _ButtonNumberExist = value; MarkColumnModified("ButtonNumberExist"); }
        }

        /// <summary>
        /// Kept as a string, so leading zeros survive; parsing it to an int would turn "050" into
        /// 50.
        /// </summary>
        private string _AreaCode;
        [Column("AreaCode")]
        public string AreaCode
        {
            get { return _AreaCode; }
            set { _AreaCode = value; MarkColumnModified("AreaCode"); }
        }

        /// <summary>
        /// CurrentNumber is separate from AreaCode. This class does not join them, so a full number
        /// has to be built by the caller.
        /// </summary>
        private string _CurrentNumber;
        [Column("CurrentNumber")]
        public string CurrentNumber
        {
            get { return _CurrentNumber; }
            set { _CurrentNumber = value; MarkColumnModified("CurrentNumber"); }
        }

        /// <summary>
        /// The Analog properties from here down follow the same string pattern and are independent
        /// of each other; setting one reports only its own column.
        /// </summary>
        private string _AnalogEQN;
        [Column("AnalogEQN")]
        public string AnalogEQN
        {
            get { return _AnalogEQN; }
            set { _AnalogEQN = value; MarkColumnModified("AnalogEQN"); }
        }

        private string _AnalogDSNAccess;
        [Column("AnalogDSNAccess")]
        public string AnalogDSNAccess
        {
            get { return _AnalogDSNAccess; }
            set { _AnalogDSNAccess = value; MarkColumnModified("AnalogDSNAccess"); }
        }

        private string _AnalogPSTNAccess;
        [Column("AnalogPSTNAccess")]
        public string AnalogPSTNAccess
        {
            get { return _AnalogPSTNAccess; }
            set { _AnalogPSTNAccess = value; MarkColumnModified("AnalogPSTNAccess"); }
        }

        private string _AnalogRAX;
        [Column("AnalogRAX")]
        public string AnalogRAX
        {
            get { return _AnalogRAX; }
            set { _AnalogRAX = value; MarkColumnModified("AnalogRAX"); }
        }

        private string _AnalogCXGRP;
        [Column("AnalogCXGRP")]
        public string AnalogCXGRP
        {
            get { return _AnalogCXGRP; }
            set { _AnalogCXGRP = value; MarkColumnModified("AnalogCXGRP"); }
        }

        private string _AnalogCATCOD;
        [Column("AnalogCATCOD")]
        public string AnalogCATCOD
        {
            get { return _AnalogCATCOD; }
            set { _AnalogCATCOD = value; MarkColumnModified("AnalogCATCOD"); }
        }

        private string _AnalogFeatures;
        [Column("AnalogFeatures")]
        public string AnalogFeatures
        {
            get { return _AnalogFeatures; }
            set { _AnalogFeatures = value; MarkColumnModified("AnalogFeatures"); }
        }

        private string _AnalogCPU;
        [Column("AnalogCPU")]
        public string AnalogCPU
        {
            get { return _AnalogCPU; }
            set { _AnalogCPU = value; MarkColumnModified("AnalogCPU"); }
        }

        /// <summary>
        /// AnalogCPUOptions is a separate column from AnalogCPU, and no link between them is
        /// enforced here.
        /// </summary>
        private string _AnalogCPUOptions;
        [Column("AnalogCPUOptions")]
        public string AnalogCPUOptions
        {
            get { return _AnalogCPUOptions; }
            set { _AnalogCPUOptions = value; MarkColumnModified("AnalogCPUOptions"); }
        }

        private string _AnalogIntercom;
        [Column("AnalogIntercom")]
        public string AnalogIntercom
        {
            get { return _AnalogIntercom; }
            set { _AnalogIntercom = value; MarkColumnModified("AnalogIntercom"); }
        }

        /// <summary>
        /// This is the last mapped column. A new column needs a backing field plus a property with
        /// a Column attribute and a matching MarkColumnModified name.
        /// </summary>
        private string _AnalogIntercomAddress;
        [Column("AnalogIntercomAddress")]
        public string AnalogIntercomAddress
        {
            get { return _AnalogIntercomAddress; }
            set { _AnalogIntercomAddress = value; MarkColumnModified("AnalogIntercomAddress"); }
        }
    }
}
