using System.Xml.Serialization;
using System;
using System.ComponentModel;

namespace Unique.SwitchAPI.Avaya.models {
[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
public class IPNetworkMapType : object, System.ComponentModel.INotifyPropertyChanged {
    
    private arrayType[] fromIPAddressField;
    
    private arrayType[] fromIPAddress_AField;
    
    private arrayType[] fromIPAddress1Field;
    
    private arrayType[] fromIPAddress1_AField;
    
    private arrayType[] fromIPAddress2Field;
    
    private arrayType[] fromIPAddress2_AField;
    
    private arrayType[] fromIPAddress3Field;
    
    private arrayType[] fromIPAddress3_AField;
    
    private arrayType[] fromIPAddress4Field;
    
    private arrayType[] fromIPAddress4_AField;
    
    private arrayType[] toIPAddressField;
    
    private arrayType[] toIPAddress_AField;
    
    private arrayType[] toIPAddress1Field;
    
    private arrayType[] toIPAddress1_AField;
    
    private arrayType[] toIPAddress2Field;
    
    private arrayType[] toIPAddress2_AField;
    
    private arrayType[] toIPAddress3Field;
    
    private arrayType[] toIPAddress3_AField;
    
    private arrayType[] toIPAddress4Field;
    
    private arrayType[] toIPAddress4_AField;
    
    private arrayType[] maskField;
    
    private arrayType[] mask_AField;
    
    private arrayType[] regionField;
    
    private arrayType[] region_AField;
    
    private arrayType[] vLANField;
    
    private arrayType[] vLAN_AField;
    
    private arrayType[] eLINField;
    
    private arrayType[] eLIN_AField;

    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
    public arrayType[] FromIPAddress {
        get {
            return this.fromIPAddressField;
        }
        set {
            this.fromIPAddressField = value;
            this.RaisePropertyChanged("FromIPAddress");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
    public arrayType[] FromIPAddress_A {
        get {
            return this.fromIPAddress_AField;
        }
        set {
            this.fromIPAddress_AField = value;
            this.RaisePropertyChanged("FromIPAddress_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
    public arrayType[] FromIPAddress1 {
        get {
            return this.fromIPAddress1Field;
        }
        set {
            this.fromIPAddress1Field = value;
            this.RaisePropertyChanged("FromIPAddress1");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress1_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
    public arrayType[] FromIPAddress1_A {
        get {
            return this.fromIPAddress1_AField;
        }
        set {
            this.fromIPAddress1_AField = value;
            this.RaisePropertyChanged("FromIPAddress1_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
    public arrayType[] FromIPAddress2 {
        get {
            return this.fromIPAddress2Field;
        }
        set {
            this.fromIPAddress2Field = value;
            this.RaisePropertyChanged("FromIPAddress2");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress2_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
    public arrayType[] FromIPAddress2_A {
        get {
            return this.fromIPAddress2_AField;
        }
        set {
            this.fromIPAddress2_AField = value;
            this.RaisePropertyChanged("FromIPAddress2_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress3", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
    public arrayType[] FromIPAddress3 {
        get {
            return this.fromIPAddress3Field;
        }
        set {
            this.fromIPAddress3Field = value;
            this.RaisePropertyChanged("FromIPAddress3");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress3_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
    public arrayType[] FromIPAddress3_A {
        get {
            return this.fromIPAddress3_AField;
        }
        set {
            this.fromIPAddress3_AField = value;
            this.RaisePropertyChanged("FromIPAddress3_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress4", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
    public arrayType[] FromIPAddress4 {
        get {
            return this.fromIPAddress4Field;
        }
        set {
            this.fromIPAddress4Field = value;
            this.RaisePropertyChanged("FromIPAddress4");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("FromIPAddress4_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
    public arrayType[] FromIPAddress4_A {
        get {
            return this.fromIPAddress4_AField;
        }
        set {
            this.fromIPAddress4_AField = value;
            this.RaisePropertyChanged("FromIPAddress4_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
    public arrayType[] ToIPAddress {
        get {
            return this.toIPAddressField;
        }
        set {
            this.toIPAddressField = value;
            this.RaisePropertyChanged("ToIPAddress");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
    public arrayType[] ToIPAddress_A {
        get {
            return this.toIPAddress_AField;
        }
        set {
            this.toIPAddress_AField = value;
            this.RaisePropertyChanged("ToIPAddress_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
    public arrayType[] ToIPAddress1 {
        get {
            return this.toIPAddress1Field;
        }
        set {
            this.toIPAddress1Field = value;
            this.RaisePropertyChanged("ToIPAddress1");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress1_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
    public arrayType[] ToIPAddress1_A {
        get {
            return this.toIPAddress1_AField;
        }
        set {
            this.toIPAddress1_AField = value;
            this.RaisePropertyChanged("ToIPAddress1_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
    public arrayType[] ToIPAddress2 {
        get {
            return this.toIPAddress2Field;
        }
        set {
            this.toIPAddress2Field = value;
            this.RaisePropertyChanged("ToIPAddress2");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress2_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
    public arrayType[] ToIPAddress2_A {
        get {
            return this.toIPAddress2_AField;
        }
        set {
            this.toIPAddress2_AField = value;
            this.RaisePropertyChanged("ToIPAddress2_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress3", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
    public arrayType[] ToIPAddress3 {
        get {
            return this.toIPAddress3Field;
        }
        set {
            this.toIPAddress3Field = value;
            this.RaisePropertyChanged("ToIPAddress3");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress3_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
    public arrayType[] ToIPAddress3_A {
        get {
            return this.toIPAddress3_AField;
        }
        set {
            this.toIPAddress3_AField = value;
            this.RaisePropertyChanged("ToIPAddress3_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress4", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
    public arrayType[] ToIPAddress4 {
        get {
            return this.toIPAddress4Field;
        }
        set {
            this.toIPAddress4Field = value;
            this.RaisePropertyChanged("ToIPAddress4");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ToIPAddress4_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
    public arrayType[] ToIPAddress4_A {
        get {
            return this.toIPAddress4_AField;
        }
        set {
            this.toIPAddress4_AField = value;
            this.RaisePropertyChanged("ToIPAddress4_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("Mask", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
    public arrayType[] Mask {
        get {
            return this.maskField;
        }
        set {
            this.maskField = value;
            this.RaisePropertyChanged("Mask");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("Mask_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
    public arrayType[] Mask_A {
        get {
            return this.mask_AField;
        }
        set {
            this.mask_AField = value;
            this.RaisePropertyChanged("Mask_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("Region", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
    public arrayType[] Region {
        get {
            return this.regionField;
        }
        set {
            this.regionField = value;
            this.RaisePropertyChanged("Region");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("Region_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
    public arrayType[] Region_A {
        get {
            return this.region_AField;
        }
        set {
            this.region_AField = value;
            this.RaisePropertyChanged("Region_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("VLAN", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
    public arrayType[] VLAN {
        get {
            return this.vLANField;
        }
        set {
            this.vLANField = value;
            this.RaisePropertyChanged("VLAN");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("VLAN_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
    public arrayType[] VLAN_A {
        get {
            return this.vLAN_AField;
        }
        set {
            this.vLAN_AField = value;
            this.RaisePropertyChanged("VLAN_A");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ELIN", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
    public arrayType[] ELIN {
        get {
            return this.eLINField;
        }
        set {
            this.eLINField = value;
            this.RaisePropertyChanged("ELIN");
        }
    }
    
    [System.Xml.Serialization.XmlElementAttribute("ELIN_A", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
    public arrayType[] ELIN_A {
        get {
            return this.eLIN_AField;
        }
        set {
            this.eLIN_AField = value;
            this.RaisePropertyChanged("ELIN_A");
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
