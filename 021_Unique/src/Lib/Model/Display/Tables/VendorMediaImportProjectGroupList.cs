/*
 * Flattens one group row into a single record: the group and project GUIDs sit beside vendor and
 * template GUIDs, template and import names, a month and fiscal year, an exchange GUID and a
 * default install date. No PrimaryKey attribute is declared. Each setter keeps its
 * MarkColumnModified string equal to the Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportProjectGroupList")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectGroupList : CairsDBRecord<VendorMediaImportProjectGroupList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ProjectGUID;
        [Column("ProjectGUID")]
        public System.Guid ProjectGUID
        {
            get { return _ProjectGUID; }
            set { _ProjectGUID = value; MarkColumnModified("ProjectGUID"); }
        }

        /// <summary>
        /// Disabled is non-nullable, so a new instance reads false until it is set.
        /// </summary>
        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }

        private System.Guid _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private System.Guid _TemplateGUID;
        [Column("TemplateGUID")]
        public System.Guid TemplateGUID
        {
            get { return _TemplateGUID; }
            set { _TemplateGUID = value; MarkColumnModified("TemplateGUID"); }
        }

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        private string _Import_Name;
        [Column("Import_Name")]
        public string Import_Name
        {
            get { return _Import_Name; }
            set { _Import_Name = value; MarkColumnModified("Import_Name"); }
        }

        /// <summary>
        /// Month is a byte, so it can hold 0 to 255. Nothing in this setter limits it to 1 to 12,
        /// and a value of 13 is stored unchanged.
        /// </summary>
        private byte _Month;
        [Column("Month")]
        public byte Month
        {
            get { return _Month; }
            set { _Month = value; MarkColumnModified("Month"); }
        }

        /// <summary>
        /// Fiscal_Year is text rather than a number, so any comparison on it is a string
        /// comparison; for example, "9" orders after "10".
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// ExchangeGUID and Default_Install_Date are nullable, so null means no value is stored.
        /// The non-nullable GUIDs above default to Guid.Empty instead.
        /// </summary>
        private System.Guid? _ExchangeGUID;
        [Column("ExchangeGUID")]
        public System.Guid? ExchangeGUID
        {
            get { return _ExchangeGUID; }
            set { _ExchangeGUID = value; MarkColumnModified("ExchangeGUID"); }
        }

        private System.DateTime? _Default_Install_Date;
        [Column("Default_Install_Date")]
        public System.DateTime? Default_Install_Date
        {
            get { return _Default_Install_Date; }
            set { _Default_Install_Date = value; MarkColumnModified("Default_Install_Date"); }
        }
    }
}
