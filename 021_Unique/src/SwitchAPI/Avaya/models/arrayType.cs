/*
 * Holds one entry of a repeated XML field: the text value, plus its position as a string attribute
 * in the Avaya SMS namespace. Each setter stores the value first and then raises PropertyChanged
 * with the property's name. Listeners therefore see every assignment, including ones that leave
 * the value unchanged.
 */
namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// One entry of a repeated field in the switch's XML answer: the entry's text, with the
    /// position it holds in the field's list.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class arrayType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string positionField;
        
        private string valueField;
        
        /// <summary>
        /// Serialized as an attribute of the entry element, while Value becomes the element's own
        /// text.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
                // Raised with no equality check, so assigning the same string still notifies.
                this.RaisePropertyChanged("position");
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
                this.RaisePropertyChanged("Value");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            // The local copy keeps the null check and the call on the same delegate, even if a
            // handler unsubscribes in between.
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
