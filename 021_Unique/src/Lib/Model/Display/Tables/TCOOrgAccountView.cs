/*
 * Maps rows of the TCOOrgAccountView table or view to an object with seven columns: six strings
 * and one Guid. Each property setter stores the value in its backing field and then calls the
 * inherited MarkColumnModified, passing the same literal that its Column attribute gives. Keep
 * those two strings in step if a column is renamed.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute and no constructor are declared, so nothing in this class supplies a
    /// key. ExplicitColumns limits the mapping to members that carry Column.
    /// </summary>
    [Serializable]
    [TableName("TCOOrgAccountView")]
    [ExplicitColumns]
    [DisplayModel]
    public class TCOOrgAccountView : CairsDBRecord<TCOOrgAccountView>
    {
        private string _Telephone_Control_Officer_Grp;
        [Column("Telephone_Control_Officer_Grp")]
        public string Telephone_Control_Officer_Grp
        {
            get { return _Telephone_Control_Officer_Grp; }
            // The column is marked even when the new value equals the old one, because there is no
            // comparison before the call.
            set { _Telephone_Control_Officer_Grp = value; MarkColumnModified("Telephone_Control_Officer_Grp"); }
        }

        private string _JobTitle;
        [Column("JobTitle")]
        public string JobTitle
        {
            get { return _JobTitle; }
            set { _JobTitle = value; MarkColumnModified("JobTitle"); }
        }

        private string _AccountNumber;
        [Column("AccountNumber")]
        public string AccountNumber
        {
            get { return _AccountNumber; }
            set { _AccountNumber = value; MarkColumnModified("AccountNumber"); }
        }

        private string _OrgName;
        [Column("OrgName")]
        public string OrgName
        {
            get { return _OrgName; }
            set { _OrgName = value; MarkColumnModified("OrgName"); }
        }

        private string _OrgAbbreviation;
        [Column("OrgAbbreviation")]
        public string OrgAbbreviation
        {
            get { return _OrgAbbreviation; }
            set { _OrgAbbreviation = value; MarkColumnModified("OrgAbbreviation"); }
        }

        private string _OrgCode;
        [Column("OrgCode")]
        public string OrgCode
        {
            get { return _OrgCode; }
            set { _OrgCode = value; MarkColumnModified("OrgCode"); }
        }

        private System.Guid _AcctGuid;
        [Column("AcctGuid")]
        public System.Guid AcctGuid
        {
            get { return _AcctGuid; }
            set { _AcctGuid = value; MarkColumnModified("AcctGuid"); }
        }
    }
}
