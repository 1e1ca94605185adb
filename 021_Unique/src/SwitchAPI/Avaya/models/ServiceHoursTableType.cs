namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class ServiceHoursTableType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string numberField;
        
        private string descriptionField;
        
        private string locationField;
        
        private arrayType[] monday_Start_HourField;
        
        private arrayType[] monday_Start_MinuteField;
        
        private arrayType[] monday_End_HourField;
        
        private arrayType[] monday_End_MinuteField;
        
        private arrayType[] tuesday_Start_HourField;
        
        private arrayType[] tuesday_Start_MinuteField;
        
        private arrayType[] tuesday_End_HourField;
        
        private arrayType[] tuesday_End_MinuteField;
        
        private arrayType[] wednesday_Start_HourField;
        
        private arrayType[] wednesday_Start_MinuteField;
        
        private arrayType[] wednesday_End_HourField;
        
        private arrayType[] wednesday_End_MinuteField;
        
        private arrayType[] thursday_Start_HourField;
        
        private arrayType[] thursday_Start_MinuteField;
        
        private arrayType[] thursday_End_HourField;
        
        private arrayType[] thursday_End_MinuteField;
        
        private arrayType[] friday_Start_HourField;
        
        private arrayType[] friday_Start_MinuteField;
        
        private arrayType[] friday_End_HourField;
        
        private arrayType[] friday_End_MinuteField;
        
        private arrayType[] saturday_Start_HourField;
        
        private arrayType[] saturday_Start_MinuteField;
        
        private arrayType[] saturday_End_HourField;
        
        private arrayType[] saturday_End_MinuteField;
        
        private arrayType[] sunday_Start_HourField;
        
        private arrayType[] sunday_Start_MinuteField;
        
        private arrayType[] sunday_End_HourField;
        
        private arrayType[] sunday_End_MinuteField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Number {
            get {
                return this.numberField;
            }
            set {
                this.numberField = value;
                this.RaisePropertyChanged("Number");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
                this.RaisePropertyChanged("Description");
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
        
        [System.Xml.Serialization.XmlElementAttribute("Monday_Start_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public arrayType[] Monday_Start_Hour {
            get {
                return this.monday_Start_HourField;
            }
            set {
                this.monday_Start_HourField = value;
                this.RaisePropertyChanged("Monday_Start_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Monday_Start_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public arrayType[] Monday_Start_Minute {
            get {
                return this.monday_Start_MinuteField;
            }
            set {
                this.monday_Start_MinuteField = value;
                this.RaisePropertyChanged("Monday_Start_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Monday_End_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public arrayType[] Monday_End_Hour {
            get {
                return this.monday_End_HourField;
            }
            set {
                this.monday_End_HourField = value;
                this.RaisePropertyChanged("Monday_End_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Monday_End_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public arrayType[] Monday_End_Minute {
            get {
                return this.monday_End_MinuteField;
            }
            set {
                this.monday_End_MinuteField = value;
                this.RaisePropertyChanged("Monday_End_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Tuesday_Start_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public arrayType[] Tuesday_Start_Hour {
            get {
                return this.tuesday_Start_HourField;
            }
            set {
                this.tuesday_Start_HourField = value;
                this.RaisePropertyChanged("Tuesday_Start_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Tuesday_Start_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public arrayType[] Tuesday_Start_Minute {
            get {
                return this.tuesday_Start_MinuteField;
            }
            set {
                this.tuesday_Start_MinuteField = value;
                this.RaisePropertyChanged("Tuesday_Start_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Tuesday_End_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public arrayType[] Tuesday_End_Hour {
            get {
                return this.tuesday_End_HourField;
            }
            set {
                this.tuesday_End_HourField = value;
                this.RaisePropertyChanged("Tuesday_End_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Tuesday_End_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public arrayType[] Tuesday_End_Minute {
            get {
                return this.tuesday_End_MinuteField;
            }
            set {
                this.tuesday_End_MinuteField = value;
                this.RaisePropertyChanged("Tuesday_End_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Wednesday_Start_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public arrayType[] Wednesday_Start_Hour {
            get {
                return this.wednesday_Start_HourField;
            }
            set {
                this.wednesday_Start_HourField = value;
                this.RaisePropertyChanged("Wednesday_Start_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Wednesday_Start_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public arrayType[] Wednesday_Start_Minute {
            get {
                return this.wednesday_Start_MinuteField;
            }
            set {
                this.wednesday_Start_MinuteField = value;
                this.RaisePropertyChanged("Wednesday_Start_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Wednesday_End_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public arrayType[] Wednesday_End_Hour {
            get {
                return this.wednesday_End_HourField;
            }
            set {
                this.wednesday_End_HourField = value;
                this.RaisePropertyChanged("Wednesday_End_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Wednesday_End_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public arrayType[] Wednesday_End_Minute {
            get {
                return this.wednesday_End_MinuteField;
            }
            set {
                this.wednesday_End_MinuteField = value;
                this.RaisePropertyChanged("Wednesday_End_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Thursday_Start_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public arrayType[] Thursday_Start_Hour {
            get {
                return this.thursday_Start_HourField;
            }
            set {
                this.thursday_Start_HourField = value;
                this.RaisePropertyChanged("Thursday_Start_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Thursday_Start_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public arrayType[] Thursday_Start_Minute {
            get {
                return this.thursday_Start_MinuteField;
            }
            set {
                this.thursday_Start_MinuteField = value;
                this.RaisePropertyChanged("Thursday_Start_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Thursday_End_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public arrayType[] Thursday_End_Hour {
            get {
                return this.thursday_End_HourField;
            }
            set {
                this.thursday_End_HourField = value;
                this.RaisePropertyChanged("Thursday_End_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Thursday_End_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public arrayType[] Thursday_End_Minute {
            get {
                return this.thursday_End_MinuteField;
            }
            set {
                this.thursday_End_MinuteField = value;
                this.RaisePropertyChanged("Thursday_End_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Friday_Start_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public arrayType[] Friday_Start_Hour {
            get {
                return this.friday_Start_HourField;
            }
            set {
                this.friday_Start_HourField = value;
                this.RaisePropertyChanged("Friday_Start_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Friday_Start_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public arrayType[] Friday_Start_Minute {
            get {
                return this.friday_Start_MinuteField;
            }
            set {
                this.friday_Start_MinuteField = value;
                this.RaisePropertyChanged("Friday_Start_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Friday_End_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public arrayType[] Friday_End_Hour {
            get {
                return this.friday_End_HourField;
            }
            set {
                this.friday_End_HourField = value;
                this.RaisePropertyChanged("Friday_End_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Friday_End_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public arrayType[] Friday_End_Minute {
            get {
                return this.friday_End_MinuteField;
            }
            set {
                this.friday_End_MinuteField = value;
                this.RaisePropertyChanged("Friday_End_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Saturday_Start_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
        public arrayType[] Saturday_Start_Hour {
            get {
                return this.saturday_Start_HourField;
            }
            set {
                this.saturday_Start_HourField = value;
                this.RaisePropertyChanged("Saturday_Start_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Saturday_Start_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
        public arrayType[] Saturday_Start_Minute {
            get {
                return this.saturday_Start_MinuteField;
            }
            set {
                this.saturday_Start_MinuteField = value;
                this.RaisePropertyChanged("Saturday_Start_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Saturday_End_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
        public arrayType[] Saturday_End_Hour {
            get {
                return this.saturday_End_HourField;
            }
            set {
                this.saturday_End_HourField = value;
                this.RaisePropertyChanged("Saturday_End_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Saturday_End_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
        public arrayType[] Saturday_End_Minute {
            get {
                return this.saturday_End_MinuteField;
            }
            set {
                this.saturday_End_MinuteField = value;
                this.RaisePropertyChanged("Saturday_End_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Sunday_Start_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
        public arrayType[] Sunday_Start_Hour {
            get {
                return this.sunday_Start_HourField;
            }
            set {
                this.sunday_Start_HourField = value;
                this.RaisePropertyChanged("Sunday_Start_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Sunday_Start_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=28)]
        public arrayType[] Sunday_Start_Minute {
            get {
                return this.sunday_Start_MinuteField;
            }
            set {
                this.sunday_Start_MinuteField = value;
                this.RaisePropertyChanged("Sunday_Start_Minute");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Sunday_End_Hour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=29)]
        public arrayType[] Sunday_End_Hour {
            get {
                return this.sunday_End_HourField;
            }
            set {
                this.sunday_End_HourField = value;
                this.RaisePropertyChanged("Sunday_End_Hour");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Sunday_End_Minute", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=30)]
        public arrayType[] Sunday_End_Minute {
            get {
                return this.sunday_End_MinuteField;
            }
            set {
                this.sunday_End_MinuteField = value;
                this.RaisePropertyChanged("Sunday_End_Minute");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
