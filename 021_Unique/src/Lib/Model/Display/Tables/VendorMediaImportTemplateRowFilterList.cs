/*
 * Maps rows of VendorMediaImportTemplateRowFilterList into objects whose setters store each value
 * and pass the matching column name to MarkColumnModified. Unlike most of the neighbouring
 * records, no PrimaryKey attribute is declared. No constructor sets any field, so the GUID columns
 * start as Guid.Empty until they are assigned or loaded.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportTemplateRowFilterList")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateRowFilterList : CairsDBRecord<VendorMediaImportTemplateRowFilterList>
    {
        private System.Guid _VendorMediaImportTemplateGUID;
        [Column("VendorMediaImportTemplateGUID")]
        public System.Guid VendorMediaImportTemplateGUID
        {
            get { return _VendorMediaImportTemplateGUID; }
            set { _VendorMediaImportTemplateGUID = value; MarkColumnModified("VendorMediaImportTemplateGUID"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _VendorMediaImportTemplateColumnGUID;
        [Column("VendorMediaImportTemplateColumnGUID")]
        public System.Guid VendorMediaImportTemplateColumnGUID
        {
            get { return _VendorMediaImportTemplateColumnGUID; }
            set { _VendorMediaImportTemplateColumnGUID = value; MarkColumnModified("VendorMediaImportTemplateColumnGUID"); }
        }

        /// <summary>
        /// Search_Type is a byte, so it holds 0 through 255; the meaning of each number is not
        /// defined here.
        /// </summary>
        private byte _Search_Type;
        [Column("Search_Type")]
        public byte Search_Type
        {
            get { return _Search_Type; }
            set { _Search_Type = value; MarkColumnModified("Search_Type"); }
        }

        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }

        /// <summary>
        /// End_Value sits beside Value as a second string column, and both are null until set.
        /// </summary>
        private string _End_Value;
        [Column("End_Value")]
        public string End_Value
        {
            get { return _End_Value; }
            set { _End_Value = value; MarkColumnModified("End_Value"); }
        }

        private bool _Exclude_Matches;
        [Column("Exclude_Matches")]
        public bool Exclude_Matches
        {
            get { return _Exclude_Matches; }
            set { _Exclude_Matches = value; MarkColumnModified("Exclude_Matches"); }
        }

        /// <summary>
        /// Order_Of_Execution is a nullable short, so it holds either null or a value from -32768
        /// to 32767, and null stays distinct from 0.
        /// </summary>
        private short? _Order_Of_Execution;
        [Column("Order_Of_Execution")]
        public short? Order_Of_Execution
        {
            get { return _Order_Of_Execution; }
            set { _Order_Of_Execution = value; MarkColumnModified("Order_Of_Execution"); }
        }
    }
}
