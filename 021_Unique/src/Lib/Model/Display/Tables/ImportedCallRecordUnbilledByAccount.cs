/*
 * Maps rows of ImportedCallRecordUnbilledByAccount. It has the same extension, site and total
 * columns as the billed class, but a BACGUID link and a Year_Month text take the place of the
 * billing dates and fiscal year. There is no PrimaryKey attribute and no constructor, so no
 * identifier is generated on creation.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ImportedCallRecordUnbilledByAccount")]
    [ExplicitColumns]
    [DisplayModel]
    public class ImportedCallRecordUnbilledByAccount : CairsDBRecord<ImportedCallRecordUnbilledByAccount>
    {
        /// <summary>
        /// BACGUID is nullable and is a separate column from BillingAccountGUID in the billed
        /// class; the two classes share no code.
        /// </summary>
        private System.Guid? _BACGUID;
        [Column("BACGUID")]
        public System.Guid? BACGUID
        {
            get { return _BACGUID; }
            set { _BACGUID = value; MarkColumnModified("BACGUID"); }
        }

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private int? _Total_Calls;
        [Column("Total_Calls")]
        public int? Total_Calls
        {
            get { return _Total_Calls; }
            set { _Total_Calls = value; MarkColumnModified("Total_Calls"); }
        }

        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        /// <summary>
        /// Year_Month is a single string, so its format is set by whoever writes it; nothing here
        /// parses or checks it.
        /// </summary>
        private string _Year_Month;
        [Column("Year_Month")]
        public string Year_Month
        {
            get { return _Year_Month; }
            set { _Year_Month = value; MarkColumnModified("Year_Month"); }
        }
    }
}
