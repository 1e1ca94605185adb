/*
 * Names nineteen columns of a specialized-switch detail table for service order requests; unlike
 * most classes here it has no GUID column, and its TableName does not follow the class name.
 */
namespace Unique.Lib.Model.Constant;

public static class SpecializedSwitchField {
    #region Constants

    /// <summary>
    /// The class name SpecializedSwitchField does not appear in this value, so search for this
    /// string to find where the table is used.
    /// </summary>
    public const string TableName = "Service_Order_Original_Request_Details_Specialized_Switch";

    public static class Field {
        /// <summary>
        /// The first eight columns cover equipment, the primary number, the port, the buttons, the
        /// area code and the current number, and the Analog columns follow them.
        /// </summary>
        public const string EquipmentBillable = "EquipmentBillable";
        public const string ExistingEquipment = "ExistingEquipment";
        public const string PrimaryDN = "PrimaryDN";
        public const string CurrentPort = "CurrentPort";
        public const string ButtonNumberOriginType = "ButtonNumberOriginType";
        public const string ButtonNumberExist = "ButtonNumberExist";
        public const string AreaCode = "AreaCode";
        public const string CurrentNumber = "CurrentNumber";
        /// <summary>
        /// The eleven columns from AnalogEQN to AnalogIntercomAddress share the Analog prefix and
        /// all sit at the end of Fields.
        /// </summary>
        public const string AnalogEQN = "AnalogEQN";
        public const string AnalogDSNAccess = "AnalogDSNAccess";
        public const string AnalogPSTNAccess = "AnalogPSTNAccess";
        public const string AnalogRAX = "AnalogRAX";
        public const string AnalogCXGRP = "AnalogCXGRP";
        public const string AnalogCATCOD = "AnalogCATCOD";
        public const string AnalogFeatures = "AnalogFeatures";
        public const string AnalogCPU = "AnalogCPU";
        public const string AnalogCPUOptions = "AnalogCPUOptions";
        public const string AnalogIntercom = "AnalogIntercom";
        public const string AnalogIntercomAddress = "AnalogIntercomAddress";
    }

    /// <summary>
    /// Nineteen entries; Fields[0] is "EquipmentBillable" and Fields[8] is "AnalogEQN", the first
    /// Analog column.
    /// </summary>
    public static readonly string[] Fields = {
        Field.EquipmentBillable,
        Field.ExistingEquipment,
        Field.PrimaryDN,
        Field.CurrentPort,
        Field.ButtonNumberOriginType,
        Field.ButtonNumberExist,
        Field.AreaCode,
        Field.CurrentNumber,
        Field.AnalogEQN,
        Field.AnalogDSNAccess,
        Field.AnalogPSTNAccess,
        Field.AnalogRAX,
        Field.AnalogCXGRP,
        Field.AnalogCATCOD,
        Field.AnalogFeatures,
        Field.AnalogCPU,
        Field.AnalogCPUOptions,
        Field.AnalogIntercom,
        Field.AnalogIntercomAddress
    };

    #endregion
}
