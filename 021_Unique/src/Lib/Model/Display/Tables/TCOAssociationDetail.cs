/*
 * Maps rows of TCOAssociationDetails. Each row combines a TCO group name and job title with an
 * optional customer code, account and organization, held as nullable GUIDs alongside the
 * Customer_Code, Account_Number, Organization_Name and Organization_Path text columns. Unlike the
 * other TCO records, it has no PrimaryKey attribute and no constructor, so GUID is not generated
 * and holds Guid.Empty until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TCOAssociationDetails")]
    [ExplicitColumns]
    [DisplayModel]
    public class TCOAssociationDetail : CairsDBRecord<TCOAssociationDetail>
    {
        /// <summary>
        /// This is mapped like the other columns, but no attribute here declares it as the key.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The three association GUIDs are all nullable, so a row may carry any mix of customer
        /// code, account and organization, including none.
        /// </summary>
        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        private System.Guid? _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid? OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }

        /// <summary>
        /// This has the same column name and type as Telephone_Control_Officer_Group in TCOMain.
        /// This class keeps its own copy of the text rather than a link to that row.
        /// </summary>
        private string _Telephone_Control_Officer_Group;
        [Column("Telephone_Control_Officer_Group")]
        public string Telephone_Control_Officer_Group
        {
            get { return _Telephone_Control_Officer_Group; }
            set { _Telephone_Control_Officer_Group = value; MarkColumnModified("Telephone_Control_Officer_Group"); }
        }

        private string _Job_Title;
        [Column("Job_Title")]
        public string Job_Title
        {
            get { return _Job_Title; }
            set { _Job_Title = value; MarkColumnModified("Job_Title"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// This is a single string column. This class neither builds nor splits the path.
        /// </summary>
        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }
    }
}
