/*
 * Holds one coverage path record for XML serialization as 31 elements: 30 text properties and a
 * repeated Linkage element. Their Order values run from 0 to 30 with no gaps, which fixes the
 * written sequence: path numbers first, then the inside and outside flags, then the ring count,
 * the holiday table and the bridged-appearances flag, then Point1 to Point6, Rings1 to Rings6, and
 * last Linkage. Every setter stores the value and raises PropertyChanged with its own property
 * name. There is no validation, no comparison with the old value and no link between properties.
 */
#pragma warning disable 1591

namespace Unique.SwitchAPI.Avaya.models {
    
    
    /// <remarks/>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [global::System.SerializableAttribute()]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class CoveragePathType : object, System.ComponentModel.INotifyPropertyChanged {
        
        /// <summary>
        /// Every scalar here is a string, including the ring counts and point numbers. Text such as
        /// "3" or "abc" passes through unchanged, and any conversion or range check is left to the
        /// code that reads these properties.
        /// </summary>
        private string coverage_PathField;
        
        private string next_Path_NumberField;
        
        private string hunt_After_CoverageField;
        
        private string inside_ActiveField;
        
        private string inside_BusyField;
        
        private string inside_Dont_AnswerField;
        
        private string inside_AllField;
        
        private string inside_DND_SAC_GotoCoverField;
        
        private string inside_Holiday_CoverageField;
        
        private string outside_ActiveField;
        
        private string outside_BusyField;
        
        private string outside_Dont_AnswerField;
        
        private string outside_AllField;
        
        private string outside_DND_SAC_GotoCoverField;
        
        private string outside_Holiday_CoverageField;
        
        private string number_Of_RingsField;
        
        private string holiday_TableField;
        
        private string terminate_To_Coverage_Pts_With_Bridged_AppearancesField;
        
        private string point1Field;
        
        private string point2Field;
        
        private string point3Field;
        
        private string point4Field;
        
        private string point5Field;
        
        private string point6Field;
        
        private string rings1Field;
        
        private string rings2Field;
        
        private string rings3Field;
        
        private string rings4Field;
        
        private string rings5Field;
        
        private string rings6Field;
        
        private arrayType[] linkageField;
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Coverage_Path {
            // Getters return the stored value or reference as is, without copying it and without
            // raising any event.
            get {
                return this.coverage_PathField;
            }
            set {
                // Order 0 puts Coverage_Path first. Once any member carries an Order,
                // XmlSerializer requires every serialized member to carry one, so a new property
                // needs its own Order value that does not clash with 0 to 30.
                this.coverage_PathField = value;
                this.RaisePropertyChanged("Coverage_Path");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Next_Path_Number {
            get {
                return this.next_Path_NumberField;
            }
            set {
                this.next_Path_NumberField = value;
                // The value is stored as given. Nothing in this class checks that it names another
                // CoveragePathType or differs from Coverage_Path.
                this.RaisePropertyChanged("Next_Path_Number");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Hunt_After_Coverage {
            get {
                return this.hunt_After_CoverageField;
            }
            set {
                this.hunt_After_CoverageField = value;
                this.RaisePropertyChanged("Hunt_After_Coverage");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Inside_Active {
            get {
                return this.inside_ActiveField;
            }
            set {
                // The Inside_ properties take Order 3 to 8 and the Outside_ properties take 9 to
                // 14, in the same sequence: Active, Busy, Dont_Answer, All, DND_SAC_GotoCover,
                // Holiday_Coverage. As a result, all six inside elements are written before any
                // outside one.
                this.inside_ActiveField = value;
                this.RaisePropertyChanged("Inside_Active");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Inside_Busy {
            get {
                return this.inside_BusyField;
            }
            set {
                // Form Unqualified means this element is written and read with no namespace, even
                // though the type sits in the namespace set by XmlType. An input element that
                // carries that namespace is not matched to this property, and the value stays
                // null.
                this.inside_BusyField = value;
                this.RaisePropertyChanged("Inside_Busy");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string Inside_Dont_Answer {
            get {
                return this.inside_Dont_AnswerField;
            }
            set {
                this.inside_Dont_AnswerField = value;
                this.RaisePropertyChanged("Inside_Dont_Answer");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string Inside_All {
            get {
                return this.inside_AllField;
            }
            set {
                this.inside_AllField = value;
                this.RaisePropertyChanged("Inside_All");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string Inside_DND_SAC_GotoCover {
            get {
                return this.inside_DND_SAC_GotoCoverField;
            }
            set {
                this.inside_DND_SAC_GotoCoverField = value;
                this.RaisePropertyChanged("Inside_DND_SAC_GotoCover");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string Inside_Holiday_Coverage {
            get {
                return this.inside_Holiday_CoverageField;
            }
            set {
                this.inside_Holiday_CoverageField = value;
                this.RaisePropertyChanged("Inside_Holiday_Coverage");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string Outside_Active {
            get {
                return this.outside_ActiveField;
            }
            set {
                this.outside_ActiveField = value;
                this.RaisePropertyChanged("Outside_Active");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string Outside_Busy {
            get {
                return this.outside_BusyField;
            }
            set {
                // PropertyChanged fires on every call, even when the new text equals the old one,
                // because the setter makes no comparison.
                this.outside_BusyField = value;
                this.RaisePropertyChanged("Outside_Busy");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public string Outside_Dont_Answer {
            get {
                return this.outside_Dont_AnswerField;
            }
            set {
                this.outside_Dont_AnswerField = value;
                this.RaisePropertyChanged("Outside_Dont_Answer");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public string Outside_All {
            get {
                return this.outside_AllField;
            }
            set {
                this.outside_AllField = value;
                this.RaisePropertyChanged("Outside_All");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public string Outside_DND_SAC_GotoCover {
            get {
                return this.outside_DND_SAC_GotoCoverField;
            }
            set {
                this.outside_DND_SAC_GotoCoverField = value;
                this.RaisePropertyChanged("Outside_DND_SAC_GotoCover");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public string Outside_Holiday_Coverage {
            get {
                return this.outside_Holiday_CoverageField;
            }
            set {
                this.outside_Holiday_CoverageField = value;
                this.RaisePropertyChanged("Outside_Holiday_Coverage");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public string Number_Of_Rings {
            get {
                return this.number_Of_RingsField;
            }
            set {
                // Kept as a string, so a value such as "2" is neither parsed nor range-checked
                // here. A caller that needs a count must convert it and handle text that is not a
                // number.
                this.number_Of_RingsField = value;
                this.RaisePropertyChanged("Number_Of_Rings");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public string Holiday_Table {
            get {
                return this.holiday_TableField;
            }
            set {
                this.holiday_TableField = value;
                this.RaisePropertyChanged("Holiday_Table");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public string Terminate_To_Coverage_Pts_With_Bridged_Appearances {
            get {
                return this.terminate_To_Coverage_Pts_With_Bridged_AppearancesField;
            }
            set {
                // The string passed to RaisePropertyChanged repeats this long property name
                // verbatim. A rename must change both, or listeners that filter on the name stop
                // matching.
                this.terminate_To_Coverage_Pts_With_Bridged_AppearancesField = value;
                this.RaisePropertyChanged("Terminate_To_Coverage_Pts_With_Bridged_Appearances");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public string Point1 {
            get {
                return this.point1Field;
            }
            set {
                // Point1 to Point6 are six separate scalar properties with Order 18 to 23,
                // followed by Rings1 to Rings6 at 24 to 29. The output therefore lists all six
                // points and then all six ring values, rather than pairing each point with its
                // rings. Any one left null is omitted from the written XML.
                this.point1Field = value;
                this.RaisePropertyChanged("Point1");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public string Point2 {
            get {
                return this.point2Field;
            }
            set {
                this.point2Field = value;
                this.RaisePropertyChanged("Point2");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public string Point3 {
            get {
                return this.point3Field;
            }
            set {
                this.point3Field = value;
                this.RaisePropertyChanged("Point3");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public string Point4 {
            get {
                return this.point4Field;
            }
            set {
                this.point4Field = value;
                this.RaisePropertyChanged("Point4");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public string Point5 {
            get {
                return this.point5Field;
            }
            set {
                this.point5Field = value;
                this.RaisePropertyChanged("Point5");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
        public string Point6 {
            get {
                return this.point6Field;
            }
            set {
                // Point6 is the last point element written (Order 23). Rings1 follows it directly
                // at Order 24.
                this.point6Field = value;
                this.RaisePropertyChanged("Point6");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
        public string Rings1 {
            get {
                return this.rings1Field;
            }
            set {
                // Rings1 matches Point1 only by the number in its name. Nothing in this class ties
                // the two, so setting or clearing one leaves the other untouched.
                this.rings1Field = value;
                this.RaisePropertyChanged("Rings1");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
        public string Rings2 {
            get {
                return this.rings2Field;
            }
            set {
                this.rings2Field = value;
                this.RaisePropertyChanged("Rings2");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
        public string Rings3 {
            get {
                return this.rings3Field;
            }
            set {
                this.rings3Field = value;
                this.RaisePropertyChanged("Rings3");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
        public string Rings4 {
            get {
                return this.rings4Field;
            }
            set {
                this.rings4Field = value;
                this.RaisePropertyChanged("Rings4");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=28)]
        public string Rings5 {
            get {
                return this.rings5Field;
            }
            set {
                this.rings5Field = value;
                this.RaisePropertyChanged("Rings5");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=29)]
        public string Rings6 {
            get {
                return this.rings6Field;
            }
            set {
                this.rings6Field = value;
                this.RaisePropertyChanged("Rings6");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Linkage", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=30)]
        public arrayType[] Linkage {
            get {
                return this.linkageField;
            }
            set {
                // Order 30 makes Linkage the last element. As an array it is written as repeated
                // Linkage elements, one per entry, with no wrapper, and a null or empty array
                // writes none. The stored array is the caller's reference, so editing its entries
                // raises no event.
                this.linkageField = value;
                this.RaisePropertyChanged("Linkage");
            }
        }
        
        /// <summary>
        /// A subscriber receives one notification per setter call, carrying the property name
        /// exactly as that setter spells it.
        /// </summary>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        /// <summary>
        /// Reading the event into a local first means the null check and the invocation see the
        /// same delegate, even if subscribers change in between.
        /// </summary>
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}

#pragma warning restore 1591
