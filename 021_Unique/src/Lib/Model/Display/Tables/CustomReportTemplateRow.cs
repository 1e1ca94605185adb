/*
 * Maps one row of a custom report template: a generated key, the template key, a short index, an
 * int height and five bool layout flags. Each setter writes its field and reports its column name
 * through MarkColumnModified, and the constructor's key assignment goes through the same path.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomReportTemplateRow")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomReportTemplateRow : CairsDBRecord<CustomReportTemplateRow>
    {
        /// <summary>
        /// A fresh key is made on each construction, and a value set afterwards replaces it.
        /// </summary>
        public CustomReportTemplateRow()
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

        private System.Guid _CustomReportTemplateGUID;
        [Column("CustomReportTemplateGUID")]
        public System.Guid CustomReportTemplateGUID
        {
            get { return _CustomReportTemplateGUID; }
            set { _CustomReportTemplateGUID = value; MarkColumnModified("CustomReportTemplateGUID"); }
        }

        /// <summary>
        /// A short index with no uniqueness check, so two rows of one template can hold the same
        /// number here.
        /// </summary>
        private short _Row_Index;
        [Column("Row_Index")]
        public short Row_Index
        {
            get { return _Row_Index; }
            set { _Row_Index = value; MarkColumnModified("Row_Index"); }
        }

        /// <summary>
        /// An int height with no unit or range check in this class.
        /// </summary>
        private int _Row_Height;
        [Column("Row_Height")]
        public int Row_Height
        {
            get { return _Row_Height; }
            set { _Row_Height = value; MarkColumnModified("Row_Height"); }
        }

        /// <summary>
        /// The five flags below are plain bools, so a new row starts with all of them false.
        /// </summary>
        private bool _Keep_With_Previous_Row;
        [Column("Keep_With_Previous_Row")]
        public bool Keep_With_Previous_Row
        {
            get { return _Keep_With_Previous_Row; }
            set { _Keep_With_Previous_Row = value; MarkColumnModified("Keep_With_Previous_Row"); }
        }

        /// <summary>
        /// Include_On_First_Page_Only and Include_On_Last_Page_Only are independent columns, and
        /// this class lets both be true at once.
        /// </summary>
        private bool _Include_On_First_Page_Only;
        [Column("Include_On_First_Page_Only")]
        public bool Include_On_First_Page_Only
        {
            get { return _Include_On_First_Page_Only; }
            set { _Include_On_First_Page_Only = value; MarkColumnModified("Include_On_First_Page_Only"); }
        }

        private bool _Include_On_Last_Page_Only;
        [Column("Include_On_Last_Page_Only")]
        public bool Include_On_Last_Page_Only
        {
            get { return _Include_On_Last_Page_Only; }
            set { _Include_On_Last_Page_Only = value; MarkColumnModified("Include_On_Last_Page_Only"); }
        }

        private bool _Allow_Automatic_Shrinking;
        [Column("Allow_Automatic_Shrinking")]
        public bool Allow_Automatic_Shrinking
        {
            get { return _Allow_Automatic_Shrinking; }
            set { _Allow_Automatic_Shrinking = value; MarkColumnModified("Allow_Automatic_Shrinking"); }
        }

        /// <summary>
        /// Only the flag is stored, and no data check happens in this class.
        /// </summary>
        private bool _Skip_If_No_Data;
        [Column("Skip_If_No_Data")]
        public bool Skip_If_No_Data
        {
            get { return _Skip_If_No_Data; }
            set { _Skip_If_No_Data = value; MarkColumnModified("Skip_If_No_Data"); }
        }
    }
}
