namespace Unique.SwitchAPI.Cisco.APIProxy
{
    /// <summary>
    /// A reference to another configuration item in an AXL record: the item's name as the element
    /// text, with its uuid as an attribute when the switch sends one.
    /// </summary>
    public class XFkType
    {
        private string uuidField;

        private string valueField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string uuid {
            get {
                return this.uuidField;
            }
            set {
                this.uuidField = value;
            }
        }

        [System.Xml.Serialization.XmlTextAttribute()]
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
}
