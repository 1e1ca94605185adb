/*
 * Maps rows of the DynamicBillingCustomReportSection table to objects keyed by a self-generated
 * Guid. The fields follow the same pattern as the other table classes: a private field behind each
 * Column property, and a setter that reports the column name to MarkColumnModified after storing
 * the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DynamicBillingCustomReportSection")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingCustomReportSection : CairsDBRecord<DynamicBillingCustomReportSection>
    {
        /// <summary>
        /// Generates the key up front because AutoIncrement is off for GUID. A later assignment to
        /// GUID replaces it and marks the column again.
        /// </summary>
        public DynamicBillingCustomReportSection()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Same Guid type as DynamicBillingCustomReportMain.GUID. The link is not validated in this
        /// class.
        /// </summary>
        private System.Guid _DynamicBillingCustomReportMainGUID;
        [Column("DynamicBillingCustomReportMainGUID")]
        public System.Guid DynamicBillingCustomReportMainGUID
        {
            get { return _DynamicBillingCustomReportMainGUID; }
            set { _DynamicBillingCustomReportMainGUID = value; MarkColumnModified("DynamicBillingCustomReportMainGUID"); }
        }

        /// <summary>
        /// A non-nullable int that defaults to 0. Uniqueness and order among sections are not
        /// enforced here.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private string _Header_Text;
        [Column("Header_Text")]
        public string Header_Text
        {
            get { return _Header_Text; }
            set { _Header_Text = value; MarkColumnModified("Header_Text"); }
        }

        private string _Section_Data_Source;
        [Column("Section_Data_Source")]
        public string Section_Data_Source
        {
            get { return _Section_Data_Source; }
            set { _Section_Data_Source = value; MarkColumnModified("Section_Data_Source"); }
        }

        /// <summary>
        /// Nullable, so "not set" (null) is kept apart from an explicit 0.
        /// </summary>
        private int? _Blank_Lines_After_Data;
        [Column("Blank_Lines_After_Data")]
        public int? Blank_Lines_After_Data
        {
            get { return _Blank_Lines_After_Data; }
            set { _Blank_Lines_After_Data = value; MarkColumnModified("Blank_Lines_After_Data"); }
        }

        /// <summary>
        /// A nullable byte, so any stored value must fit 0 to 255. A database value outside that
        /// range cannot be held in this property.
        /// </summary>
        private byte? _Section_Style;
        [Column("Section_Style")]
        public byte? Section_Style
        {
            get { return _Section_Style; }
            set { _Section_Style = value; MarkColumnModified("Section_Style"); }
        }
    }
}
