using System.Xml.Serialization;
using System;
using System.ComponentModel;

namespace Unique.SwitchAPI.Avaya.models {
[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
public class IPNetworkRegionStatusType : object, System.ComponentModel.INotifyPropertyChanged {
    
    private string source_RegionField;
    
    private string destination_RegionField;
    
    private string connection_TypeField;
    
    private string connection_StatusField;
    
    private string bW_Limit_AField;
    
    private string bW_Limit_BField;
    
    private string kBits_TxField;
    
    private string kBits_RxField;
    
    private string connections_TxField;
    
    private string connections_RxField;
    
    private string times_BW_Limit_Hit_TodayField;
    
    private string iGAR_NowField;
    
    private string iGAR_TodayField;

    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
    public string Source_Region {
        get {
            return this.source_RegionField;
        }
        set {
            this.source_RegionField = value;
            this.RaisePropertyChanged("Source_Region");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
    public string Destination_Region {
        get {
            return this.destination_RegionField;
        }
        set {
            this.destination_RegionField = value;
            this.RaisePropertyChanged("Destination_Region");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
    public string Connection_Type {
        get {
            return this.connection_TypeField;
        }
        set {
            this.connection_TypeField = value;
            this.RaisePropertyChanged("Connection_Type");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
    public string Connection_Status {
        get {
            return this.connection_StatusField;
        }
        set {
            this.connection_StatusField = value;
            this.RaisePropertyChanged("Connection_Status");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
    public string BW_Limit_A {
        get {
            return this.bW_Limit_AField;
        }
        set {
            this.bW_Limit_AField = value;
            this.RaisePropertyChanged("BW_Limit_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
    public string BW_Limit_B {
        get {
            return this.bW_Limit_BField;
        }
        set {
            this.bW_Limit_BField = value;
            this.RaisePropertyChanged("BW_Limit_B");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
    public string KBits_Tx {
        get {
            return this.kBits_TxField;
        }
        set {
            this.kBits_TxField = value;
            this.RaisePropertyChanged("KBits_Tx");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
    public string KBits_Rx {
        get {
            return this.kBits_RxField;
        }
        set {
            this.kBits_RxField = value;
            this.RaisePropertyChanged("KBits_Rx");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
    public string Connections_Tx {
        get {
            return this.connections_TxField;
        }
        set {
            this.connections_TxField = value;
            this.RaisePropertyChanged("Connections_Tx");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
    public string Connections_Rx {
        get {
            return this.connections_RxField;
        }
        set {
            this.connections_RxField = value;
            this.RaisePropertyChanged("Connections_Rx");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
    public string Times_BW_Limit_Hit_Today {
        get {
            return this.times_BW_Limit_Hit_TodayField;
        }
        set {
            this.times_BW_Limit_Hit_TodayField = value;
            this.RaisePropertyChanged("Times_BW_Limit_Hit_Today");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
    public string IGAR_Now {
        get {
            return this.iGAR_NowField;
        }
        set {
            this.iGAR_NowField = value;
            this.RaisePropertyChanged("IGAR_Now");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
    public string IGAR_Today {
        get {
            return this.iGAR_TodayField;
        }
        set {
            this.iGAR_TodayField = value;
            this.RaisePropertyChanged("IGAR_Today");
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
