using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Xml.Serialization;
namespace Unique.SwitchAPI.Avaya.models
{

    [GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [SerializableAttribute()]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [XmlTypeAttribute(Namespace = "http://xml.avaya.com/sms")]
    public class DataModuleType : object, System.ComponentModel.INotifyPropertyChanged
    {
        private string extensionField;

        private string busyoutField;

        private string loc_Node_NameField;

        private string subnetmask1Field;

        private string subnetmask2Field;

        private string subnetmask3Field;

        private string subnetmask4Field;

        private string iP_Address_NegotiationField;

        private string establish_ConnectionField;

        private string establish_Connectionx25Field;

        private string destination_NumberField;

        private string destination_Numberx25Field;

        private string speed_LowField;

        private string destination_Node_NameField;

        private string chapField;

        private string chap_SecretField;

        private string connected_Data_ModuleField;

        private string host_Broadcast_AddressField;

        private string boardField;

        private string abbreviated_Dial_CodeField;

        private string number_PacketsField;

        private string speed300Field;

        private string nameField;

        private string speed1200Field;

        private string speed2400Field;

        private string speed4800Field;

        private string speed9600Field;

        private string speed19200Field;

        private string speed_Auto_AdjustField;

        private string parityField;

        private string data_Module_TypeField;

        private string dial_EchoField;

        private string disconnect_SequenceField;

        private string answer_TextField;

        private string mismatch_SpeedField;

        private string connected_IndicationField;

        private string connected_ToField;

        private string remote_Loop_TestField;

        private string secondary_Data_ModuleField;

        private string endpoint_TypeField;

        private string maximum_ChannelsField;

        private string portField;

        private string baudField;

        private string permanent_Virtual_CircuitField;

        private string high_Permanent_Virtual_CircuitField;

        private string switch_Virtual_CircuitField;

        private string one_way_Inchannel_LowField;

        private string one_way_Inchannel_HighField;

        private string two_way_channel_LowField;

        private string two_way_Channel_HighField;

        private string one_way_Out_Channel_LowField;

        private string one_way_Out_Channel_HighField;

        private string flow_Control_NegotiiationField;

        private string thru_Put_Class_NegotiationField;

        private string default_Thru_Put_ClassField;

        private string windowField;

        private string retryField;

        private string framesizeField;

        private string retrans_T1_TimerField;

        private string idle_T4_TimerField;

        private string restart_T10_TimerField;

        private string restart_T20_TimerField;

        private string cOSField;

        private string call_T11_TimerField;

        private string call_T21_TimerField;

        private string reset_T12_TimerField;

        private string reset_T22_TimerField;

        private string clear_T13_TimerField;

        private string clear_T23_TimerField;

        private string special_Dial_OptionField;

        private string maintenance_ExtensionField;

        private string bearer_Capability_ClassField;

        private string info_Transfer_CapabilityField;

        private string cORField;

        private string iSDN_FlagField;

        private string clldaddrtypField;

        private string in_Called_Address_TypeField;

        private string default_Out_Called_AddressField;

        private string prepend_Prefix_DigitField;

        private string log_ErrorsField;

        private string mim_Service_ProfileidField;

        private string endpointField;

        private string mim_SupportField;

        private string mim_MessagesField;

        private string physical_ChannelField;

        private string mim_InitField;

        private string exchangeidField;

        private string fixteiField;

        private string bride_Fault_DuplexField;

        private string bride_Fault_ModeField;

        private string bride_Fault_SpeedField;

        private string brix25d_ChannelField;

        private string bride_Fault_ApplicationField;

        private string bri_Numberb_ChannelsField;

        private string bride_Fault_ITCField;

        private string keyboard_DialField;

        private string country_ProtocolField;

        private string protocol_VersionField;

        private string endpointidField;

        private string onestep_ClearingField;

        private string action_TypeField;

        private string sppd_PortField;

        private string ttiflagsField;

        private string tenant_Partition_NumberField;

        private string multimediaField;

        private string configField;

        private string net_Packet_ModemField;

        private string maximumnet_Packet_BAUDField;

        private string dtedceField;

        private string eia_Connected_ToField;

        private string eia_ClockingField;

        private string clan_ModemField;

        private string linkField;

        private string linkx25Field;

        private string enabledField;

        private string enabledx25Field;

        private arrayType[] list_NumberField;

        private arrayType[] autodial_TypeField;

        private arrayType[] module_ExtensionField;

        #region Properties
        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 0)]
        public string Extension
        {
            get
            {
                return this.extensionField;
            }
            set
            {
                this.extensionField = value;
                this.RaisePropertyChanged("Extension");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 1)]
        public string Busyout
        {
            get
            {
                return this.busyoutField;
            }
            set
            {
                this.busyoutField = value;
                this.RaisePropertyChanged("Busyout");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 2)]
        public string Loc_Node_Name
        {
            get
            {
                return this.loc_Node_NameField;
            }
            set
            {
                this.loc_Node_NameField = value;
                this.RaisePropertyChanged("Loc_Node_Name");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 3)]
        public string Subnetmask1
        {
            get
            {
                return this.subnetmask1Field;
            }
            set
            {
                this.subnetmask1Field = value;
                this.RaisePropertyChanged("Subnetmask1");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 4)]
        public string Subnetmask2
        {
            get
            {
                return this.subnetmask2Field;
            }
            set
            {
                this.subnetmask2Field = value;
                this.RaisePropertyChanged("Subnetmask2");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 5)]
        public string Subnetmask3
        {
            get
            {
                return this.subnetmask3Field;
            }
            set
            {
                this.subnetmask3Field = value;
                this.RaisePropertyChanged("Subnetmask3");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 6)]
        public string Subnetmask4
        {
            get
            {
                return this.subnetmask4Field;
            }
            set
            {
                this.subnetmask4Field = value;
                this.RaisePropertyChanged("Subnetmask4");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 7)]
        public string IP_Address_Negotiation
        {
            get
            {
                return this.iP_Address_NegotiationField;
            }
            set
            {
                this.iP_Address_NegotiationField = value;
                this.RaisePropertyChanged("IP_Address_Negotiation");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 8)]
        public string Establish_Connection
        {
            get
            {
                return this.establish_ConnectionField;
            }
            set
            {
                this.establish_ConnectionField = value;
                this.RaisePropertyChanged("Establish_Connection");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 9)]
        public string Establish_Connectionx25
        {
            get
            {
                return this.establish_Connectionx25Field;
            }
            set
            {
                this.establish_Connectionx25Field = value;
                this.RaisePropertyChanged("Establish_Connectionx25");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 10)]
        public string Destination_Number
        {
            get
            {
                return this.destination_NumberField;
            }
            set
            {
                this.destination_NumberField = value;
                this.RaisePropertyChanged("Destination_Number");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 11)]
        public string Destination_Numberx25
        {
            get
            {
                return this.destination_Numberx25Field;
            }
            set
            {
                this.destination_Numberx25Field = value;
                this.RaisePropertyChanged("Destination_Numberx25");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 12)]
        public string Speed_Low
        {
            get
            {
                return this.speed_LowField;
            }
            set
            {
                this.speed_LowField = value;
                this.RaisePropertyChanged("Speed_Low");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 13)]
        public string Destination_Node_Name
        {
            get
            {
                return this.destination_Node_NameField;
            }
            set
            {
                this.destination_Node_NameField = value;
                this.RaisePropertyChanged("Destination_Node_Name");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 14)]
        public string Chap
        {
            get
            {
                return this.chapField;
            }
            set
            {
                this.chapField = value;
                this.RaisePropertyChanged("Chap");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 15)]
        public string Chap_Secret
        {
            get
            {
                return this.chap_SecretField;
            }
            set
            {
                this.chap_SecretField = value;
                this.RaisePropertyChanged("Chap_Secret");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 16)]
        public string Connected_Data_Module
        {
            get
            {
                return this.connected_Data_ModuleField;
            }
            set
            {
                this.connected_Data_ModuleField = value;
                this.RaisePropertyChanged("Connected_Data_Module");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 17)]
        public string Host_Broadcast_Address
        {
            get
            {
                return this.host_Broadcast_AddressField;
            }
            set
            {
                this.host_Broadcast_AddressField = value;
                this.RaisePropertyChanged("Host_Broadcast_Address");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 18)]
        public string Board
        {
            get
            {
                return this.boardField;
            }
            set
            {
                this.boardField = value;
                this.RaisePropertyChanged("Board");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 19)]
        public string Abbreviated_Dial_Code
        {
            get
            {
                return this.abbreviated_Dial_CodeField;
            }
            set
            {
                this.abbreviated_Dial_CodeField = value;
                this.RaisePropertyChanged("Abbreviated_Dial_Code");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 20)]
        public string Number_Packets
        {
            get
            {
                return this.number_PacketsField;
            }
            set
            {
                this.number_PacketsField = value;
                this.RaisePropertyChanged("Number_Packets");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 21)]
        public string Speed300
        {
            get
            {
                return this.speed300Field;
            }
            set
            {
                this.speed300Field = value;
                this.RaisePropertyChanged("Speed300");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 22)]
        public string Name
        {
            get
            {
                return this.nameField;
            }
            set
            {
                this.nameField = value;
                this.RaisePropertyChanged("Name");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 23)]
        public string Speed1200
        {
            get
            {
                return this.speed1200Field;
            }
            set
            {
                this.speed1200Field = value;
                this.RaisePropertyChanged("Speed1200");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 24)]
        public string Speed2400
        {
            get
            {
                return this.speed2400Field;
            }
            set
            {
                this.speed2400Field = value;
                this.RaisePropertyChanged("Speed2400");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 25)]
        public string Speed4800
        {
            get
            {
                return this.speed4800Field;
            }
            set
            {
                this.speed4800Field = value;
                this.RaisePropertyChanged("Speed4800");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 26)]
        public string Speed9600
        {
            get
            {
                return this.speed9600Field;
            }
            set
            {
                this.speed9600Field = value;
                this.RaisePropertyChanged("Speed9600");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 27)]
        public string Speed19200
        {
            get
            {
                return this.speed19200Field;
            }
            set
            {
                this.speed19200Field = value;
                this.RaisePropertyChanged("Speed19200");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 28)]
        public string Speed_Auto_Adjust
        {
            get
            {
                return this.speed_Auto_AdjustField;
            }
            set
            {
                this.speed_Auto_AdjustField = value;
                this.RaisePropertyChanged("Speed_Auto_Adjust");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 29)]
        public string Parity
        {
            get
            {
                return this.parityField;
            }
            set
            {
                this.parityField = value;
                this.RaisePropertyChanged("Parity");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 30)]
        public string Data_Module_Type
        {
            get
            {
                return this.data_Module_TypeField;
            }
            set
            {
                this.data_Module_TypeField = value;
                this.RaisePropertyChanged("Data_Module_Type");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 31)]
        public string Dial_Echo
        {
            get
            {
                return this.dial_EchoField;
            }
            set
            {
                this.dial_EchoField = value;
                this.RaisePropertyChanged("Dial_Echo");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 32)]
        public string Disconnect_Sequence
        {
            get
            {
                return this.disconnect_SequenceField;
            }
            set
            {
                this.disconnect_SequenceField = value;
                this.RaisePropertyChanged("Disconnect_Sequence");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 33)]
        public string Answer_Text
        {
            get
            {
                return this.answer_TextField;
            }
            set
            {
                this.answer_TextField = value;
                this.RaisePropertyChanged("Answer_Text");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 34)]
        public string Mismatch_Speed
        {
            get
            {
                return this.mismatch_SpeedField;
            }
            set
            {
                this.mismatch_SpeedField = value;
                this.RaisePropertyChanged("Mismatch_Speed");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 35)]
        public string Connected_Indication
        {
            get
            {
                return this.connected_IndicationField;
            }
            set
            {
                this.connected_IndicationField = value;
                this.RaisePropertyChanged("Connected_Indication");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 36)]
        public string Connected_To
        {
            get
            {
                return this.connected_ToField;
            }
            set
            {
                this.connected_ToField = value;
                this.RaisePropertyChanged("Connected_To");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 37)]
        public string Remote_Loop_Test
        {
            get
            {
                return this.remote_Loop_TestField;
            }
            set
            {
                this.remote_Loop_TestField = value;
                this.RaisePropertyChanged("Remote_Loop_Test");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 38)]
        public string Secondary_Data_Module
        {
            get
            {
                return this.secondary_Data_ModuleField;
            }
            set
            {
                this.secondary_Data_ModuleField = value;
                this.RaisePropertyChanged("Secondary_Data_Module");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 39)]
        public string Endpoint_Type
        {
            get
            {
                return this.endpoint_TypeField;
            }
            set
            {
                this.endpoint_TypeField = value;
                this.RaisePropertyChanged("Endpoint_Type");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 40)]
        public string Maximum_Channels
        {
            get
            {
                return this.maximum_ChannelsField;
            }
            set
            {
                this.maximum_ChannelsField = value;
                this.RaisePropertyChanged("Maximum_Channels");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 41)]
        public string Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
                this.RaisePropertyChanged("Port");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 42)]
        public string Baud
        {
            get
            {
                return this.baudField;
            }
            set
            {
                this.baudField = value;
                this.RaisePropertyChanged("Baud");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 43)]
        public string Permanent_Virtual_Circuit
        {
            get
            {
                return this.permanent_Virtual_CircuitField;
            }
            set
            {
                this.permanent_Virtual_CircuitField = value;
                this.RaisePropertyChanged("Permanent_Virtual_Circuit");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 44)]
        public string High_Permanent_Virtual_Circuit
        {
            get
            {
                return this.high_Permanent_Virtual_CircuitField;
            }
            set
            {
                this.high_Permanent_Virtual_CircuitField = value;
                this.RaisePropertyChanged("High_Permanent_Virtual_Circuit");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 45)]
        public string Switch_Virtual_Circuit
        {
            get
            {
                return this.switch_Virtual_CircuitField;
            }
            set
            {
                this.switch_Virtual_CircuitField = value;
                this.RaisePropertyChanged("Switch_Virtual_Circuit");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 46)]
        public string One_way_Inchannel_Low
        {
            get
            {
                return this.one_way_Inchannel_LowField;
            }
            set
            {
                this.one_way_Inchannel_LowField = value;
                this.RaisePropertyChanged("One_way_Inchannel_Low");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 47)]
        public string One_way_Inchannel_High
        {
            get
            {
                return this.one_way_Inchannel_HighField;
            }
            set
            {
                this.one_way_Inchannel_HighField = value;
                this.RaisePropertyChanged("One_way_Inchannel_High");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 48)]
        public string Two_way_channel_Low
        {
            get
            {
                return this.two_way_channel_LowField;
            }
            set
            {
                this.two_way_channel_LowField = value;
                this.RaisePropertyChanged("Two_way_channel_Low");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 49)]
        public string Two_way_Channel_High
        {
            get
            {
                return this.two_way_Channel_HighField;
            }
            set
            {
                this.two_way_Channel_HighField = value;
                this.RaisePropertyChanged("Two_way_Channel_High");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 50)]
        public string One_way_Out_Channel_Low
        {
            get
            {
                return this.one_way_Out_Channel_LowField;
            }
            set
            {
                this.one_way_Out_Channel_LowField = value;
                this.RaisePropertyChanged("One_way_Out_Channel_Low");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 51)]
        public string One_way_Out_Channel_High
        {
            get
            {
                return this.one_way_Out_Channel_HighField;
            }
            set
            {
                this.one_way_Out_Channel_HighField = value;
                this.RaisePropertyChanged("One_way_Out_Channel_High");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 52)]
        public string Flow_Control_Negotiiation
        {
            get
            {
                return this.flow_Control_NegotiiationField;
            }
            set
            {
                this.flow_Control_NegotiiationField = value;
                this.RaisePropertyChanged("Flow_Control_Negotiiation");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 53)]
        public string Thru_Put_Class_Negotiation
        {
            get
            {
                return this.thru_Put_Class_NegotiationField;
            }
            set
            {
                this.thru_Put_Class_NegotiationField = value;
                this.RaisePropertyChanged("Thru_Put_Class_Negotiation");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 54)]
        public string Default_Thru_Put_Class
        {
            get
            {
                return this.default_Thru_Put_ClassField;
            }
            set
            {
                this.default_Thru_Put_ClassField = value;
                this.RaisePropertyChanged("Default_Thru_Put_Class");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 55)]
        public string Window
        {
            get
            {
                return this.windowField;
            }
            set
            {
                this.windowField = value;
                this.RaisePropertyChanged("Window");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 56)]
        public string Retry
        {
            get
            {
                return this.retryField;
            }
            set
            {
                this.retryField = value;
                this.RaisePropertyChanged("Retry");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 57)]
        public string Framesize
        {
            get
            {
                return this.framesizeField;
            }
            set
            {
                this.framesizeField = value;
                this.RaisePropertyChanged("Framesize");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 58)]
        public string Retrans_T1_Timer
        {
            get
            {
                return this.retrans_T1_TimerField;
            }
            set
            {
                this.retrans_T1_TimerField = value;
                this.RaisePropertyChanged("Retrans_T1_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 59)]
        public string Idle_T4_Timer
        {
            get
            {
                return this.idle_T4_TimerField;
            }
            set
            {
                this.idle_T4_TimerField = value;
                this.RaisePropertyChanged("Idle_T4_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 60)]
        public string Restart_T10_Timer
        {
            get
            {
                return this.restart_T10_TimerField;
            }
            set
            {
                this.restart_T10_TimerField = value;
                this.RaisePropertyChanged("Restart_T10_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 61)]
        public string Restart_T20_Timer
        {
            get
            {
                return this.restart_T20_TimerField;
            }
            set
            {
                this.restart_T20_TimerField = value;
                this.RaisePropertyChanged("Restart_T20_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 62)]
        public string COS
        {
            get
            {
                return this.cOSField;
            }
            set
            {
                this.cOSField = value;
                this.RaisePropertyChanged("COS");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 63)]
        public string Call_T11_Timer
        {
            get
            {
                return this.call_T11_TimerField;
            }
            set
            {
                this.call_T11_TimerField = value;
                this.RaisePropertyChanged("Call_T11_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 64)]
        public string Call_T21_Timer
        {
            get
            {
                return this.call_T21_TimerField;
            }
            set
            {
                this.call_T21_TimerField = value;
                this.RaisePropertyChanged("Call_T21_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 65)]
        public string Reset_T12_Timer
        {
            get
            {
                return this.reset_T12_TimerField;
            }
            set
            {
                this.reset_T12_TimerField = value;
                this.RaisePropertyChanged("Reset_T12_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 66)]
        public string Reset_T22_Timer
        {
            get
            {
                return this.reset_T22_TimerField;
            }
            set
            {
                this.reset_T22_TimerField = value;
                this.RaisePropertyChanged("Reset_T22_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 67)]
        public string Clear_T13_Timer
        {
            get
            {
                return this.clear_T13_TimerField;
            }
            set
            {
                this.clear_T13_TimerField = value;
                this.RaisePropertyChanged("Clear_T13_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 68)]
        public string Clear_T23_Timer
        {
            get
            {
                return this.clear_T23_TimerField;
            }
            set
            {
                this.clear_T23_TimerField = value;
                this.RaisePropertyChanged("Clear_T23_Timer");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 69)]
        public string Special_Dial_Option
        {
            get
            {
                return this.special_Dial_OptionField;
            }
            set
            {
                this.special_Dial_OptionField = value;
                this.RaisePropertyChanged("Special_Dial_Option");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 70)]
        public string Maintenance_Extension
        {
            get
            {
                return this.maintenance_ExtensionField;
            }
            set
            {
                this.maintenance_ExtensionField = value;
                this.RaisePropertyChanged("Maintenance_Extension");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 71)]
        public string Bearer_Capability_Class
        {
            get
            {
                return this.bearer_Capability_ClassField;
            }
            set
            {
                this.bearer_Capability_ClassField = value;
                this.RaisePropertyChanged("Bearer_Capability_Class");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 72)]
        public string Info_Transfer_Capability
        {
            get
            {
                return this.info_Transfer_CapabilityField;
            }
            set
            {
                this.info_Transfer_CapabilityField = value;
                this.RaisePropertyChanged("Info_Transfer_Capability");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 73)]
        public string COR
        {
            get
            {
                return this.cORField;
            }
            set
            {
                this.cORField = value;
                this.RaisePropertyChanged("COR");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 74)]
        public string ISDN_Flag
        {
            get
            {
                return this.iSDN_FlagField;
            }
            set
            {
                this.iSDN_FlagField = value;
                this.RaisePropertyChanged("ISDN_Flag");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 75)]
        public string Clldaddrtyp
        {
            get
            {
                return this.clldaddrtypField;
            }
            set
            {
                this.clldaddrtypField = value;
                this.RaisePropertyChanged("Clldaddrtyp");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 76)]
        public string In_Called_Address_Type
        {
            get
            {
                return this.in_Called_Address_TypeField;
            }
            set
            {
                this.in_Called_Address_TypeField = value;
                this.RaisePropertyChanged("In_Called_Address_Type");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 77)]
        public string Default_Out_Called_Address
        {
            get
            {
                return this.default_Out_Called_AddressField;
            }
            set
            {
                this.default_Out_Called_AddressField = value;
                this.RaisePropertyChanged("Default_Out_Called_Address");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 78)]
        public string Prepend_Prefix_Digit
        {
            get
            {
                return this.prepend_Prefix_DigitField;
            }
            set
            {
                this.prepend_Prefix_DigitField = value;
                this.RaisePropertyChanged("Prepend_Prefix_Digit");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 79)]
        public string Log_Errors
        {
            get
            {
                return this.log_ErrorsField;
            }
            set
            {
                this.log_ErrorsField = value;
                this.RaisePropertyChanged("Log_Errors");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 80)]
        public string Mim_Service_Profileid
        {
            get
            {
                return this.mim_Service_ProfileidField;
            }
            set
            {
                this.mim_Service_ProfileidField = value;
                this.RaisePropertyChanged("Mim_Service_Profileid");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 81)]
        public string Endpoint
        {
            get
            {
                return this.endpointField;
            }
            set
            {
                this.endpointField = value;
                this.RaisePropertyChanged("Endpoint");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 82)]
        public string Mim_Support
        {
            get
            {
                return this.mim_SupportField;
            }
            set
            {
                this.mim_SupportField = value;
                this.RaisePropertyChanged("Mim_Support");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 83)]
        public string Mim_Messages
        {
            get
            {
                return this.mim_MessagesField;
            }
            set
            {
                this.mim_MessagesField = value;
                this.RaisePropertyChanged("Mim_Messages");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 84)]
        public string Physical_Channel
        {
            get
            {
                return this.physical_ChannelField;
            }
            set
            {
                this.physical_ChannelField = value;
                this.RaisePropertyChanged("Physical_Channel");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 85)]
        public string Mim_Init
        {
            get
            {
                return this.mim_InitField;
            }
            set
            {
                this.mim_InitField = value;
                this.RaisePropertyChanged("Mim_Init");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 86)]
        public string Exchangeid
        {
            get
            {
                return this.exchangeidField;
            }
            set
            {
                this.exchangeidField = value;
                this.RaisePropertyChanged("Exchangeid");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 87)]
        public string Fixtei
        {
            get
            {
                return this.fixteiField;
            }
            set
            {
                this.fixteiField = value;
                this.RaisePropertyChanged("Fixtei");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 88)]
        public string Bride_Fault_Duplex
        {
            get
            {
                return this.bride_Fault_DuplexField;
            }
            set
            {
                this.bride_Fault_DuplexField = value;
                this.RaisePropertyChanged("Bride_Fault_Duplex");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 89)]
        public string Bride_Fault_Mode
        {
            get
            {
                return this.bride_Fault_ModeField;
            }
            set
            {
                this.bride_Fault_ModeField = value;
                this.RaisePropertyChanged("Bride_Fault_Mode");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 90)]
        public string Bride_Fault_Speed
        {
            get
            {
                return this.bride_Fault_SpeedField;
            }
            set
            {
                this.bride_Fault_SpeedField = value;
                this.RaisePropertyChanged("Bride_Fault_Speed");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 91)]
        public string Brix25d_Channel
        {
            get
            {
                return this.brix25d_ChannelField;
            }
            set
            {
                this.brix25d_ChannelField = value;
                this.RaisePropertyChanged("Brix25d_Channel");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 92)]
        public string Bride_Fault_Application
        {
            get
            {
                return this.bride_Fault_ApplicationField;
            }
            set
            {
                this.bride_Fault_ApplicationField = value;
                this.RaisePropertyChanged("Bride_Fault_Application");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 93)]
        public string Bri_Numberb_Channels
        {
            get
            {
                return this.bri_Numberb_ChannelsField;
            }
            set
            {
                this.bri_Numberb_ChannelsField = value;
                this.RaisePropertyChanged("Bri_Numberb_Channels");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 94)]
        public string Bride_Fault_ITC
        {
            get
            {
                return this.bride_Fault_ITCField;
            }
            set
            {
                this.bride_Fault_ITCField = value;
                this.RaisePropertyChanged("Bride_Fault_ITC");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 95)]
        public string Keyboard_Dial
        {
            get
            {
                return this.keyboard_DialField;
            }
            set
            {
                this.keyboard_DialField = value;
                this.RaisePropertyChanged("Keyboard_Dial");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 96)]
        public string Country_Protocol
        {
            get
            {
                return this.country_ProtocolField;
            }
            set
            {
                this.country_ProtocolField = value;
                this.RaisePropertyChanged("Country_Protocol");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 97)]
        public string Protocol_Version
        {
            get
            {
                return this.protocol_VersionField;
            }
            set
            {
                this.protocol_VersionField = value;
                this.RaisePropertyChanged("Protocol_Version");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 98)]
        public string Endpointid
        {
            get
            {
                return this.endpointidField;
            }
            set
            {
                this.endpointidField = value;
                this.RaisePropertyChanged("Endpointid");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 99)]
        public string Onestep_Clearing
        {
            get
            {
                return this.onestep_ClearingField;
            }
            set
            {
                this.onestep_ClearingField = value;
                this.RaisePropertyChanged("Onestep_Clearing");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 100)]
        public string Action_Type
        {
            get
            {
                return this.action_TypeField;
            }
            set
            {
                this.action_TypeField = value;
                this.RaisePropertyChanged("Action_Type");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 101)]
        public string Sppd_Port
        {
            get
            {
                return this.sppd_PortField;
            }
            set
            {
                this.sppd_PortField = value;
                this.RaisePropertyChanged("Sppd_Port");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 102)]
        public string Ttiflags
        {
            get
            {
                return this.ttiflagsField;
            }
            set
            {
                this.ttiflagsField = value;
                this.RaisePropertyChanged("Ttiflags");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 103)]
        public string Tenant_Partition_Number
        {
            get
            {
                return this.tenant_Partition_NumberField;
            }
            set
            {
                this.tenant_Partition_NumberField = value;
                this.RaisePropertyChanged("Tenant_Partition_Number");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 104)]
        public string Multimedia
        {
            get
            {
                return this.multimediaField;
            }
            set
            {
                this.multimediaField = value;
                this.RaisePropertyChanged("Multimedia");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 105)]
        public string Config
        {
            get
            {
                return this.configField;
            }
            set
            {
                this.configField = value;
                this.RaisePropertyChanged("Config");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 106)]
        public string Net_Packet_Modem
        {
            get
            {
                return this.net_Packet_ModemField;
            }
            set
            {
                this.net_Packet_ModemField = value;
                this.RaisePropertyChanged("Net_Packet_Modem");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 107)]
        public string Maximumnet_Packet_BAUD
        {
            get
            {
                return this.maximumnet_Packet_BAUDField;
            }
            set
            {
                this.maximumnet_Packet_BAUDField = value;
                this.RaisePropertyChanged("Maximumnet_Packet_BAUD");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 108)]
        public string Dtedce
        {
            get
            {
                return this.dtedceField;
            }
            set
            {
                this.dtedceField = value;
                this.RaisePropertyChanged("Dtedce");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 109)]
        public string Eia_Connected_To
        {
            get
            {
                return this.eia_Connected_ToField;
            }
            set
            {
                this.eia_Connected_ToField = value;
                this.RaisePropertyChanged("Eia_Connected_To");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 110)]
        public string Eia_Clocking
        {
            get
            {
                return this.eia_ClockingField;
            }
            set
            {
                this.eia_ClockingField = value;
                this.RaisePropertyChanged("Eia_Clocking");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 111)]
        public string Clan_Modem
        {
            get
            {
                return this.clan_ModemField;
            }
            set
            {
                this.clan_ModemField = value;
                this.RaisePropertyChanged("Clan_Modem");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 112)]
        public string Link
        {
            get
            {
                return this.linkField;
            }
            set
            {
                this.linkField = value;
                this.RaisePropertyChanged("Link");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 113)]
        public string Linkx25
        {
            get
            {
                return this.linkx25Field;
            }
            set
            {
                this.linkx25Field = value;
                this.RaisePropertyChanged("Linkx25");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 114)]
        public string Enabled
        {
            get
            {
                return this.enabledField;
            }
            set
            {
                this.enabledField = value;
                this.RaisePropertyChanged("Enabled");
            }
        }

        [XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 115)]
        public string Enabledx25
        {
            get
            {
                return this.enabledx25Field;
            }
            set
            {
                this.enabledx25Field = value;
                this.RaisePropertyChanged("Enabledx25");
            }
        }

        [XmlElementAttribute("List_Number", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 116)]
        public arrayType[] List_Number
        {
            get
            {
                return this.list_NumberField;
            }
            set
            {
                this.list_NumberField = value;
                this.RaisePropertyChanged("List_Number");
            }
        }

        [XmlElementAttribute("Autodial_Type", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 117)]
        public arrayType[] Autodial_Type
        {
            get
            {
                return this.autodial_TypeField;
            }
            set
            {
                this.autodial_TypeField = value;
                this.RaisePropertyChanged("Autodial_Type");
            }
        }

        [XmlElementAttribute("Module_Extension", Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 118)]
        public arrayType[] Module_Extension
        {
            get
            {
                return this.module_ExtensionField;
            }
            set
            {
                this.module_ExtensionField = value;
                this.RaisePropertyChanged("Module_Extension");
            }
        }
        #endregion
        #region Events
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null))
            {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
        #endregion
    }
}
