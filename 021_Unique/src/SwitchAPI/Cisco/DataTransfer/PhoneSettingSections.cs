using System;

using Unique.Bindable;

namespace Unique.SwitchAPI.Cisco.DataTransfer
{
    /// <summary>
    /// The certificate authority proxy function (CAPF) settings of a Cisco phone: how the phone
    /// authenticates for its certificate ("By Authentication String", "By Null String", ...), the
    /// authentication string used with the first mode, the certificate operation with its key size,
    /// the date it completes by and its status.
    /// </summary>
    [Serializable]
    public class CertificationAuthorityProxyFunctionInformation : BasePropertyManager
    {
        public CertificationAuthorityProxyFunctionInformation()
        {
            this.AuthenticationMode = new SelectableTextField();
            this.AuthenticationString = new SimpleField<string>();
        }

        public SelectableTextField AuthenticationMode { get; private set; }
        public SimpleField<string> AuthenticationString { get; private set; }
        public SimpleField<string> CertificateOperation { get; private set; } = new SimpleField<string>();
        public SimpleField<string> KeySize { get; private set; } = new SimpleField<string>();
        public SimpleField<string> OperationCompletesBy { get; private set; } = new SimpleField<string>();
        public SimpleField<string> CertificateOperationStatus { get; private set; } = new SimpleField<string>();
    }

    /// <summary>
    /// The expansion modules of a Cisco phone: the model of the first and second module and the
    /// firmware load name of each.
    /// </summary>
    [Serializable]
    public class ExpansionModuleInformation : BasePropertyManager
    {
        public ExpansionModuleInformation()
        {
            this.Module1 = new ExpansionModuleField();
            this.Module2 = new ExpansionModuleField();
            this.Module1LoadName = new SimpleField<string>();
            this.Module2LoadName = new SimpleField<string>();
        }

        public ExpansionModuleField Module1 { get; private set; }
        public ExpansionModuleField Module2 { get; private set; }
        public SimpleField<string> Module1LoadName { get; private set; }
        public SimpleField<string> Module2LoadName { get; private set; }
    }

    /// <summary>
    /// The model chosen for an expansion module slot, kept as its name ("" when the slot is empty).
    /// </summary>
    [Serializable]
    public class ExpansionModuleField : SimpleField<string>
    {
        /// <summary>
        /// Sets the module from its name; "" empties the slot.
        /// </summary>
        public void SetValueAsString(string value)
        {
            this.Value = value ?? string.Empty;
        }
    }

    /// <summary>
    /// The settings of a line that apply to this phone only, such as the E.164 mask the phone
    /// presents for calls on the line.
    /// </summary>
    [Serializable]
    public class LocalLineSettings : BasePropertyManager
    {
        public LocalLineSettings()
        {
            this.e614Mask = new SimpleField<string>();
        }

        public SimpleField<string> e614Mask { get; private set; }
    }

    /// <summary>
    /// The call waiting settings of a line on the phone: the most calls the line takes and the
    /// number of calls after which it reports busy.
    /// </summary>
    [Serializable]
    public class CallWaitingSettings : BasePropertyManager
    {
        public CallWaitingSettings()
        {
            this.MaxNumCalls = new SimpleField<string>();
            this.BusyTrigger = new SimpleField<string>();
        }

        public SimpleField<string> MaxNumCalls { get; private set; }
        public SimpleField<string> BusyTrigger { get; private set; }
    }

    /// <summary>
    /// A speed dial of the phone: the number dialled and its label (with the ASCII label for phones
    /// that cannot show the label's characters).
    /// </summary>
    [Serializable]
    public class SpeedDialSettings : BasePropertyManager
    {
        public SpeedDialSettings()
        {
            this.Number = new SimpleField<string>();
            this.Label = new SimpleField<string>();
            this.ASCIILabel = new SimpleField<string>();
        }

        public SimpleField<string> Number { get; private set; }
        public SimpleField<string> Label { get; private set; }
        public SimpleField<string> ASCIILabel { get; private set; }
    }

    /// <summary>
    /// The settings of a line shared by every phone it appears on. DirectoryNumberInformation holds
    /// the line's directory number information once it has been read from the switch (null before).
    /// </summary>
    [Serializable]
    public class GlobalLineSettings : BasePropertyManager
    {
        private SimpleField<string> m_directoryNumberInformation;

        public SimpleField<string> DirectoryNumberInformation
        {
            get { return m_directoryNumberInformation; }
            set { SetPropertyField(ref m_directoryNumberInformation, value); }
        }
    }
}
