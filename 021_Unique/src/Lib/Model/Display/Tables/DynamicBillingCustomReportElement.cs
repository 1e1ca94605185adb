/*
 * Maps one row of DynamicBillingCustomReportElement. Each element has a Position under
 * DynamicBillingCustomReportSectionGUID, heading, prefix and suffix text, a data source, a data
 * mask, replacement text for empty data, and a prompt flag. The constructor makes the GUID key in
 * code, which fits AutoIncrement = false. Each setter stores its value and then hands its column
 * name to MarkColumnModified, so a newly constructed element already has GUID marked.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DynamicBillingCustomReportElement")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingCustomReportElement : CairsDBRecord<DynamicBillingCustomReportElement>
    {
        public DynamicBillingCustomReportElement()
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
        /// This is a non-nullable Guid, so an element whose section is not yet set holds
        /// Guid.Empty.
        /// </summary>
        private System.Guid _DynamicBillingCustomReportSectionGUID;
        [Column("DynamicBillingCustomReportSectionGUID")]
        public System.Guid DynamicBillingCustomReportSectionGUID
        {
            get { return _DynamicBillingCustomReportSectionGUID; }
            set { _DynamicBillingCustomReportSectionGUID = value; MarkColumnModified("DynamicBillingCustomReportSectionGUID"); }
        }

        /// <summary>
        /// Nothing here enforces a range or uniqueness, so two elements under the same section GUID
        /// can hold the same Position value.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private string _Element_Heading;
        [Column("Element_Heading")]
        public string Element_Heading
        {
            get { return _Element_Heading; }
            set { _Element_Heading = value; MarkColumnModified("Element_Heading"); }
        }

        private string _Prefix_Text;
        [Column("Prefix_Text")]
        public string Prefix_Text
        {
            get { return _Prefix_Text; }
            set { _Prefix_Text = value; MarkColumnModified("Prefix_Text"); }
        }

        private string _Element_Data_Source;
        [Column("Element_Data_Source")]
        public string Element_Data_Source
        {
            get { return _Element_Data_Source; }
            set { _Element_Data_Source = value; MarkColumnModified("Element_Data_Source"); }
        }

        /// <summary>
        /// The mask is only stored by this class; nothing here applies it to data.
        /// </summary>
        private string _Element_Data_Mask;
        [Column("Element_Data_Mask")]
        public string Element_Data_Mask
        {
            get { return _Element_Data_Mask; }
            set { _Element_Data_Mask = value; MarkColumnModified("Element_Data_Mask"); }
        }

        /// <summary>
        /// This text is only held here; no code in this class substitutes it for empty data.
        /// </summary>
        private string _Replacement_Text_If_Empty;
        [Column("Replacement_Text_If_Empty")]
        public string Replacement_Text_If_Empty
        {
            get { return _Replacement_Text_If_Empty; }
            set { _Replacement_Text_If_Empty = value; MarkColumnModified("Replacement_Text_If_Empty"); }
        }

        /// <summary>
        /// This is a non-nullable bool, so it is false unless it is set.
        /// </summary>
        private bool _Prompt_User_for_Value;
        [Column("Prompt_User_for_Value")]
        public bool Prompt_User_for_Value
        {
            get { return _Prompt_User_for_Value; }
            set { _Prompt_User_for_Value = value; MarkColumnModified("Prompt_User_for_Value"); }
        }

        private string _Suffix_Text;
        [Column("Suffix_Text")]
        public string Suffix_Text
        {
            get { return _Suffix_Text; }
            set { _Suffix_Text = value; MarkColumnModified("Suffix_Text"); }
        }
    }
}
