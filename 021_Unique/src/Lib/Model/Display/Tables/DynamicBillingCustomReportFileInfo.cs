/*
 * Maps rows of the DynamicBillingCustomReportFileInfo table to objects through NPoco-style
 * attributes, with each mapped column exposed as a property over a private field. Each setter
 * first stores the value and then passes the column's name to MarkColumnModified, which comes from
 * the CairsDBRecord base. Assignments made through the properties go through that call, including
 * the one in the constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key is GUID with AutoIncrement off, so the database does not supply it and the object
    /// must carry it. ExplicitColumns limits the mapping to members marked with Column.
    /// </summary>
    [Serializable]
    [TableName("DynamicBillingCustomReportFileInfo")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingCustomReportFileInfo : CairsDBRecord<DynamicBillingCustomReportFileInfo>
    {
        /// <summary>
        /// Gives each new instance its own key because the database will not generate one. Since
        /// the assignment goes through the property, "GUID" is passed to MarkColumnModified before
        /// any caller touches the object.
        /// </summary>
        public DynamicBillingCustomReportFileInfo()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The literal passed to MarkColumnModified matches the Column attribute name, as in
            // every setter here, so a renamed column needs both changed together.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Holds a Guid of the same type as DynamicBillingCustomReportMain.GUID. Nothing in this
        /// class checks that it refers to an existing row.
        /// </summary>
        private System.Guid _DynamicBillingCustomReportMainGUID;
        [Column("DynamicBillingCustomReportMainGUID")]
        public System.Guid DynamicBillingCustomReportMainGUID
        {
            get { return _DynamicBillingCustomReportMainGUID; }
            set { _DynamicBillingCustomReportMainGUID = value; MarkColumnModified("DynamicBillingCustomReportMainGUID"); }
        }

        /// <summary>
        /// A plain int, so an unset value reads as 0 rather than null. No check here rejects
        /// duplicate or negative positions.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private string _Data_Source;
        [Column("Data_Source")]
        public string Data_Source
        {
            get { return _Data_Source; }
            set { _Data_Source = value; MarkColumnModified("Data_Source"); }
        }

        private string _Data_Mask;
        [Column("Data_Mask")]
        public string Data_Mask
        {
            get { return _Data_Mask; }
            set { _Data_Mask = value; MarkColumnModified("Data_Mask"); }
        }

        private string _Text;
        [Column("Text")]
        public string Text
        {
            get { return _Text; }
            set { _Text = value; MarkColumnModified("Text"); }
        }

        /// <summary>
        /// Non-nullable, so this reads false until it is assigned.
        /// </summary>
        private bool _Prompt_User_For_Value;
        [Column("Prompt_User_For_Value")]
        public bool Prompt_User_For_Value
        {
            get { return _Prompt_User_For_Value; }
            set { _Prompt_User_For_Value = value; MarkColumnModified("Prompt_User_For_Value"); }
        }

        private string _Prompt_Heading;
        [Column("Prompt_Heading")]
        public string Prompt_Heading
        {
            get { return _Prompt_Heading; }
            set { _Prompt_Heading = value; MarkColumnModified("Prompt_Heading"); }
        }
    }
}
