using System.Xml.Serialization;
using System;
using System.ComponentModel;

namespace Unique.SwitchAPI.Avaya.models {
[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
public class IPNetworkRegionType : object, System.ComponentModel.INotifyPropertyChanged {
    
    private string regionField;
    
    private string nameField;
    
    private string locationField;
    
    private string codec_SetField;
    
    private string uDP_Port_MinField;
    
    private string uDP_Port_MaxField;
    
    private string interRegionDirectField;
    
    private string intraRegionDirectField;
    
    private string hairpinningField;
    
    private string call_Control_8021p_PriorityField;
    
    private string audio_8021p_PriorityField;
    
    private string video_8021p_PriorityField;
    
    private string call_Control_PHB_ValueField;
    
    private string audio_PHB_ValueField;
    
    private string video_PHB_ValueField;
    
    private string h323_Link_Bounce_RecoveryField;
    
    private string idle_Traffic_IntervalField;
    
    private string keep_Alive_IntervalField;
    
    private string keep_Alive_CountField;
    
    private string rTCP_Reporting_EnabledField;
    
    private string near_End_Establishes_TCP_Signaling_SocketField;
    
    private string near_End_TCP_Port_MinField;
    
    private string near_End_TCP_Port_MaxField;
    
    private arrayType[] h323_Security_ProfilesField;
    
    private arrayType[] backup_Servers_In_Priority_OrderField;

    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
    public string Region {
        get {
            return this.regionField;
        }
        set {
            this.regionField = value;
            this.RaisePropertyChanged("Region");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
    public string Name {
        get {
            return this.nameField;
        }
        set {
            this.nameField = value;
            this.RaisePropertyChanged("Name");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
    public string Location {
        get {
            return this.locationField;
        }
        set {
            this.locationField = value;
            this.RaisePropertyChanged("Location");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
    public string Codec_Set {
        get {
            return this.codec_SetField;
        }
        set {
            this.codec_SetField = value;
            this.RaisePropertyChanged("Codec_Set");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
    public string UDP_Port_Min {
        get {
            return this.uDP_Port_MinField;
        }
        set {
            this.uDP_Port_MinField = value;
            this.RaisePropertyChanged("UDP_Port_Min");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
    public string UDP_Port_Max {
        get {
            return this.uDP_Port_MaxField;
        }
        set {
            this.uDP_Port_MaxField = value;
            this.RaisePropertyChanged("UDP_Port_Max");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
    public string InterRegionDirect {
        get {
            return this.interRegionDirectField;
        }
        set {
            this.interRegionDirectField = value;
            this.RaisePropertyChanged("InterRegionDirect");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
    public string IntraRegionDirect {
        get {
            return this.intraRegionDirectField;
        }
        set {
            this.intraRegionDirectField = value;
            this.RaisePropertyChanged("IntraRegionDirect");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
    public string Hairpinning {
        get {
            return this.hairpinningField;
        }
        set {
            this.hairpinningField = value;
            this.RaisePropertyChanged("Hairpinning");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
    public string Call_Control_8021p_Priority {
        get {
            return this.call_Control_8021p_PriorityField;
        }
        set {
            this.call_Control_8021p_PriorityField = value;
            this.RaisePropertyChanged("Call_Control_8021p_Priority");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
    public string Audio_8021p_Priority {
        get {
            return this.audio_8021p_PriorityField;
        }
        set {
            this.audio_8021p_PriorityField = value;
            this.RaisePropertyChanged("Audio_8021p_Priority");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
    public string Video_8021p_Priority {
        get {
            return this.video_8021p_PriorityField;
        }
        set {
            this.video_8021p_PriorityField = value;
            this.RaisePropertyChanged("Video_8021p_Priority");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
    public string Call_Control_PHB_Value {
        get {
            return this.call_Control_PHB_ValueField;
        }
        set {
            this.call_Control_PHB_ValueField = value;
            this.RaisePropertyChanged("Call_Control_PHB_Value");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
    public string Audio_PHB_Value {
        get {
            return this.audio_PHB_ValueField;
        }
        set {
            this.audio_PHB_ValueField = value;
            this.RaisePropertyChanged("Audio_PHB_Value");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
    public string Video_PHB_Value {
        get {
            return this.video_PHB_ValueField;
        }
        set {
            this.video_PHB_ValueField = value;
            this.RaisePropertyChanged("Video_PHB_Value");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
    public string H323_Link_Bounce_Recovery {
        get {
            return this.h323_Link_Bounce_RecoveryField;
        }
        set {
            this.h323_Link_Bounce_RecoveryField = value;
            this.RaisePropertyChanged("H323_Link_Bounce_Recovery");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
    public string Idle_Traffic_Interval {
        get {
            return this.idle_Traffic_IntervalField;
        }
        set {
            this.idle_Traffic_IntervalField = value;
            this.RaisePropertyChanged("Idle_Traffic_Interval");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
    public string Keep_Alive_Interval {
        get {
            return this.keep_Alive_IntervalField;
        }
        set {
            this.keep_Alive_IntervalField = value;
            this.RaisePropertyChanged("Keep_Alive_Interval");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
    public string Keep_Alive_Count {
        get {
            return this.keep_Alive_CountField;
        }
        set {
            this.keep_Alive_CountField = value;
            this.RaisePropertyChanged("Keep_Alive_Count");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
    public string RTCP_Reporting_Enabled {
        get {
            return this.rTCP_Reporting_EnabledField;
        }
        set {
            this.rTCP_Reporting_EnabledField = value;
            this.RaisePropertyChanged("RTCP_Reporting_Enabled");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
    public string Near_End_Establishes_TCP_Signaling_Socket {
        get {
            return this.near_End_Establishes_TCP_Signaling_SocketField;
        }
        set {
            this.near_End_Establishes_TCP_Signaling_SocketField = value;
            this.RaisePropertyChanged("Near_End_Establishes_TCP_Signaling_Socket");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
    public string Near_End_TCP_Port_Min {
        get {
            return this.near_End_TCP_Port_MinField;
        }
        set {
            this.near_End_TCP_Port_MinField = value;
            this.RaisePropertyChanged("Near_End_TCP_Port_Min");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
    public string Near_End_TCP_Port_Max {
        get {
            return this.near_End_TCP_Port_MaxField;
        }
        set {
            this.near_End_TCP_Port_MaxField = value;
            this.RaisePropertyChanged("Near_End_TCP_Port_Max");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("H323_Security_Profiles", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
    public arrayType[] H323_Security_Profiles {
        get {
            return this.h323_Security_ProfilesField;
        }
        set {
            this.h323_Security_ProfilesField = value;
            this.RaisePropertyChanged("H323_Security_Profiles");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("Backup_Servers_In_Priority_Order", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
    public arrayType[] Backup_Servers_In_Priority_Order {
        get {
            return this.backup_Servers_In_Priority_OrderField;
        }
        set {
            this.backup_Servers_In_Priority_OrderField = value;
            this.RaisePropertyChanged("Backup_Servers_In_Priority_Order");
        }
    }

    public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
    protected void RaisePropertyChanged(string propertyName)
    {
        System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
        if ((propertyChanged != null))
        {
            propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }
    }
}
}
