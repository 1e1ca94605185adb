using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Avaya.models
{
    [Serializable()]
    [DebuggerStepThrough()]
    [GeneratedCode("System.Xml", "4.8.3752.0")]
    [XmlType(Namespace = "http://xml.avaya.com/sms")]
    [DesignerCategory("code")]
    public class ConfigurationType : INotifyPropertyChanged
    {
        private string board_NumberField;

        private string board_TypeField;

        private string code1Field;

        private string code2Field;

        private string code3Field;

        private string vintageField;

        private string ports1Field;

        private string ports2Field;

        private string ports3Field;

        private string ports4Field;

        private string ports5Field;

        private string ports6Field;

        private string ports7Field;

        private string ports8Field;

        private string ports9Field;

        private string ports10Field;

        private string ports11Field;

        private string ports12Field;

        private string ports13Field;

        private string ports14Field;

        private string ports15Field;

        private string ports16Field;

        private string ports17Field;

        private string ports18Field;

        private string ports19Field;

        private string ports20Field;

        private string ports21Field;

        private string ports22Field;

        private string ports23Field;

        private string ports24Field;

        private string ports25Field;

        private string ports26Field;

        private string ports27Field;

        private string ports28Field;

        private string ports29Field;

        private string ports30Field;

        private string ports31Field;

        private string ports32Field;

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 0)]
        public string Board_Number
        {
            get
            {
                return board_NumberField;
            }
            set
            {
                board_NumberField = value;
                RaisePropertyChanged("Board_Number");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 1)]
        public string Board_Type
        {
            get
            {
                return board_TypeField;
            }
            set
            {
                board_TypeField = value;
                RaisePropertyChanged("Board_Type");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 2)]
        public string Code1
        {
            get
            {
                return code1Field;
            }
            set
            {
                code1Field = value;
                RaisePropertyChanged("Code1");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 3)]
        public string Code2
        {
            get
            {
                return code2Field;
            }
            set
            {
                code2Field = value;
                RaisePropertyChanged("Code2");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 4)]
        public string Code3
        {
            get
            {
                return code3Field;
            }
            set
            {
                code3Field = value;
                RaisePropertyChanged("Code3");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 5)]
        public string Vintage
        {
            get
            {
                return vintageField;
            }
            set
            {
                vintageField = value;
                RaisePropertyChanged("Vintage");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 6)]
        public string Ports1
        {
            get
            {
                return ports1Field;
            }
            set
            {
                ports1Field = value;
                RaisePropertyChanged("Ports1");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 7)]
        public string Ports2
        {
            get
            {
                return ports2Field;
            }
            set
            {
                ports2Field = value;
                RaisePropertyChanged("Ports2");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 8)]
        public string Ports3
        {
            get
            {
                return ports3Field;
            }
            set
            {
                ports3Field = value;
                RaisePropertyChanged("Ports3");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 9)]
        public string Ports4
        {
            get
            {
                return ports4Field;
            }
            set
            {
                ports4Field = value;
                RaisePropertyChanged("Ports4");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 10)]
        public string Ports5
        {
            get
            {
                return ports5Field;
            }
            set
            {
                ports5Field = value;
                RaisePropertyChanged("Ports5");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 11)]
        public string Ports6
        {
            get
            {
                return ports6Field;
            }
            set
            {
                ports6Field = value;
                RaisePropertyChanged("Ports6");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 12)]
        public string Ports7
        {
            get
            {
                return ports7Field;
            }
            set
            {
                ports7Field = value;
                RaisePropertyChanged("Ports7");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 13)]
        public string Ports8
        {
            get
            {
                return ports8Field;
            }
            set
            {
                ports8Field = value;
                RaisePropertyChanged("Ports8");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 14)]
        public string Ports9
        {
            get
            {
                return ports9Field;
            }
            set
            {
                ports9Field = value;
                RaisePropertyChanged("Ports9");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 15)]
        public string Ports10
        {
            get
            {
                return ports10Field;
            }
            set
            {
                ports10Field = value;
                RaisePropertyChanged("Ports10");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 16)]
        public string Ports11
        {
            get
            {
                return ports11Field;
            }
            set
            {
                ports11Field = value;
                RaisePropertyChanged("Ports11");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 17)]
        public string Ports12
        {
            get
            {
                return ports12Field;
            }
            set
            {
                ports12Field = value;
                RaisePropertyChanged("Ports12");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 18)]
        public string Ports13
        {
            get
            {
                return ports13Field;
            }
            set
            {
                ports13Field = value;
                RaisePropertyChanged("Ports13");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 19)]
        public string Ports14
        {
            get
            {
                return ports14Field;
            }
            set
            {
                ports14Field = value;
                RaisePropertyChanged("Ports14");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 20)]
        public string Ports15
        {
            get
            {
                return ports15Field;
            }
            set
            {
                ports15Field = value;
                RaisePropertyChanged("Ports15");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 21)]
        public string Ports16
        {
            get
            {
                return ports16Field;
            }
            set
            {
                ports16Field = value;
                RaisePropertyChanged("Ports16");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 22)]
        public string Ports17
        {
            get
            {
                return ports17Field;
            }
            set
            {
                ports17Field = value;
                RaisePropertyChanged("Ports17");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 23)]
        public string Ports18
        {
            get
            {
                return ports18Field;
            }
            set
            {
                ports18Field = value;
                RaisePropertyChanged("Ports18");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 24)]
        public string Ports19
        {
            get
            {
                return ports19Field;
            }
            set
            {
                ports19Field = value;
                RaisePropertyChanged("Ports19");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 25)]
        public string Ports20
        {
            get
            {
                return ports20Field;
            }
            set
            {
                ports20Field = value;
                RaisePropertyChanged("Ports20");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 26)]
        public string Ports21
        {
            get
            {
                return ports21Field;
            }
            set
            {
                ports21Field = value;
                RaisePropertyChanged("Ports21");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 27)]
        public string Ports22
        {
            get
            {
                return ports22Field;
            }
            set
            {
                ports22Field = value;
                RaisePropertyChanged("Ports22");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 28)]
        public string Ports23
        {
            get
            {
                return ports23Field;
            }
            set
            {
                ports23Field = value;
                RaisePropertyChanged("Ports23");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 29)]
        public string Ports24
        {
            get
            {
                return ports24Field;
            }
            set
            {
                ports24Field = value;
                RaisePropertyChanged("Ports24");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 30)]
        public string Ports25
        {
            get
            {
                return ports25Field;
            }
            set
            {
                ports25Field = value;
                RaisePropertyChanged("Ports25");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 31)]
        public string Ports26
        {
            get
            {
                return ports26Field;
            }
            set
            {
                ports26Field = value;
                RaisePropertyChanged("Ports26");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 32)]
        public string Ports27
        {
            get
            {
                return ports27Field;
            }
            set
            {
                ports27Field = value;
                RaisePropertyChanged("Ports27");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 33)]
        public string Ports28
        {
            get
            {
                return ports28Field;
            }
            set
            {
                ports28Field = value;
                RaisePropertyChanged("Ports28");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 34)]
        public string Ports29
        {
            get
            {
                return ports29Field;
            }
            set
            {
                ports29Field = value;
                RaisePropertyChanged("Ports29");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 35)]
        public string Ports30
        {
            get
            {
                return ports30Field;
            }
            set
            {
                ports30Field = value;
                RaisePropertyChanged("Ports30");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 36)]
        public string Ports31
        {
            get
            {
                return ports31Field;
            }
            set
            {
                ports31Field = value;
                RaisePropertyChanged("Ports31");
            }
        }

        [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 37)]
        public string Ports32
        {
            get
            {
                return ports32Field;
            }
            set
            {
                ports32Field = value;
                RaisePropertyChanged("Ports32");
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if (propertyChanged != null)
            {
                propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
