/*
 * Maps one row of the OrgData table, keyed by GUID, to a record holding an organization's parent
 * link, level, names, path, five misc columns, two person links and two flags. Each setter stores
 * the value and passes its column name to MarkColumnModified, and it does so even when the new
 * value equals the old one. The constructor fills GUID with a fresh value, so a new record already
 * has a key before any other property is set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrgData")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OrgDatum : CairsDBRecord<OrgDatum>
    {
        /// <summary>
        /// The key is assigned through the GUID setter rather than the field, so GUID has already
        /// been passed to MarkColumnModified by the time the constructor returns.
        /// </summary>
        public OrgDatum()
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
        /// Nullable, so a row can hold no parent value at all; code that reads it must check
        /// HasValue before using .Value.
        /// </summary>
        private System.Guid? _ParentGUID;
        [Column("ParentGUID")]
        public System.Guid? ParentGUID
        {
            get { return _ParentGUID; }
            set { _ParentGUID = value; MarkColumnModified("ParentGUID"); }
        }

        /// <summary>
        /// A byte holds 0 to 255; an unchecked cast such as (byte)256 wraps to 0, so larger level
        /// numbers cannot be stored here.
        /// </summary>
        private byte _Organization_Level;
        [Column("Organization_Level")]
        public byte Organization_Level
        {
            get { return _Organization_Level; }
            set { _Organization_Level = value; MarkColumnModified("Organization_Level"); }
        }

        private string _Code;
        [Column("Code")]
        public string Code
        {
            get { return _Code; }
            set { _Code = value; MarkColumnModified("Code"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        private string _Abbreviation;
        [Column("Abbreviation")]
        public string Abbreviation
        {
            get { return _Abbreviation; }
            set { _Abbreviation = value; MarkColumnModified("Abbreviation"); }
        }

        /// <summary>
        /// Nullable int; when sorting, Nullable.Compare treats null as less than any number, so
        /// records without a position come first in ascending order.
        /// </summary>
        private int? _Sort_Position;
        [Column("Sort_Position")]
        public int? Sort_Position
        {
            get { return _Sort_Position; }
            set { _Sort_Position = value; MarkColumnModified("Sort_Position"); }
        }

        private string _Org_Misc_1;
        [Column("Org_Misc_1")]
        public string Org_Misc_1
        {
            get { return _Org_Misc_1; }
            set { _Org_Misc_1 = value; MarkColumnModified("Org_Misc_1"); }
        }

        private string _Org_Misc_2;
        [Column("Org_Misc_2")]
        public string Org_Misc_2
        {
            get { return _Org_Misc_2; }
            set { _Org_Misc_2 = value; MarkColumnModified("Org_Misc_2"); }
        }

        private string _Org_Misc_3;
        [Column("Org_Misc_3")]
        public string Org_Misc_3
        {
            get { return _Org_Misc_3; }
            set { _Org_Misc_3 = value; MarkColumnModified("Org_Misc_3"); }
        }

        private string _Org_Misc_4;
        [Column("Org_Misc_4")]
        public string Org_Misc_4
        {
            get { return _Org_Misc_4; }
            set { _Org_Misc_4 = value; MarkColumnModified("Org_Misc_4"); }
        }

        private string _Org_Misc_5;
        [Column("Org_Misc_5")]
        public string Org_Misc_5
        {
            get { return _Org_Misc_5; }
            set { _Org_Misc_5 = value; MarkColumnModified("Org_Misc_5"); }
        }

        /// <summary>
        /// The officer and manager links are separate nullable Guids, so either one can be left
        /// unset without affecting the other.
        /// </summary>
        private System.Guid? _CommandingOfficerGUID;
        [Column("CommandingOfficerGUID")]
        public System.Guid? CommandingOfficerGUID
        {
            get { return _CommandingOfficerGUID; }
            set { _CommandingOfficerGUID = value; MarkColumnModified("CommandingOfficerGUID"); }
        }

        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        /// <summary>
        /// Non-nullable bools start as false on a new record, so Billing_Rollup and Inactive both
        /// read false until they are assigned.
        /// </summary>
        private bool _Billing_Rollup;
        [Column("Billing_Rollup")]
        public bool Billing_Rollup
        {
            get { return _Billing_Rollup; }
            set { _Billing_Rollup = value; MarkColumnModified("Billing_Rollup"); }
        }

        private bool _Inactive;
        [Column("Inactive")]
        public bool Inactive
        {
            get { return _Inactive; }
            set { _Inactive = value; MarkColumnModified("Inactive"); }
        }
    }
}
