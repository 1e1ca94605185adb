/*
 * Holds one row of DirectoryInformationView: eight text columns about a directory entry, covering
 * job, organization code, building, two telephone numbers, site, COS and a key word. It declares
 * no key, no GUID column and no constructor, so this class alone gives no identifier for telling
 * rows apart.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DirectoryInformationView")]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectoryInformationView : CairsDBRecord<DirectoryInformationView>
    {
        /// <summary>
        /// Every column here is a string, so Building and Site arrive as text rather than as the
        /// GUID references used in the other directory classes.
        /// </summary>
        private string _Job_Desc;
        [Column("Job_Desc")]
        public string Job_Desc
        {
            get { return _Job_Desc; }
            set { _Job_Desc = value; MarkColumnModified("Job_Desc"); }
        }

        private string _Org_Code;
        [Column("Org_Code")]
        public string Org_Code
        {
            get { return _Org_Code; }
            set { _Org_Code = value; MarkColumnModified("Org_Code"); }
        }

        private string _Building;
        [Column("Building")]
        public string Building
        {
            get { return _Building; }
            set { _Building = value; MarkColumnModified("Building"); }
        }

        private string _Tele_Number;
        [Column("Tele_Number")]
        public string Tele_Number
        {
            get { return _Tele_Number; }
            set { _Tele_Number = value; MarkColumnModified("Tele_Number"); }
        }

        private string _Civ_Telephone;
        [Column("Civ_Telephone")]
        public string Civ_Telephone
        {
            get { return _Civ_Telephone; }
            set { _Civ_Telephone = value; MarkColumnModified("Civ_Telephone"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// COS is kept under that exact name, and the Column attribute and the MarkColumnModified
        /// call must both use the same spelling.
        /// </summary>
        private string _COS;
        [Column("COS")]
        public string COS
        {
            get { return _COS; }
            set { _COS = value; MarkColumnModified("COS"); }
        }

        private string _Key_Word;
        [Column("Key_Word")]
        public string Key_Word
        {
            get { return _Key_Word; }
            set { _Key_Word = value; MarkColumnModified("Key_Word"); }
        }
    }
}
