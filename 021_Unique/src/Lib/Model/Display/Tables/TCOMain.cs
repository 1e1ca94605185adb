/*
 * Maps a TCOMain row. It holds a TCO group name and job title, an optional commanding officer
 * GUID, an optional requested quantity, flags for limiting by organization, billing detail by
 * organization, account and customer code, and a VIP flag. The constructor supplies the GUID key
 * through the setter, and each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TCOMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TCOMain : CairsDBRecord<TCOMain>
    {
        public TCOMain()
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

        /// <summary>
        /// This is optional and is null when no commanding officer GUID is stored.
        /// </summary>
        private System.Guid? _CommandingOfficerGUID;
        [Column("CommandingOfficerGUID")]
        public System.Guid? CommandingOfficerGUID
        {
            get { return _CommandingOfficerGUID; }
            set { _CommandingOfficerGUID = value; MarkColumnModified("CommandingOfficerGUID"); }
        }

        /// <summary>
        /// This is a nullable int, so "no request" (null) can be told apart from a request of zero.
        /// </summary>
        private int? _Control_Number_Qty_Requested;
        [Column("Control_Number_Qty_Requested")]
        public int? Control_Number_Qty_Requested
        {
            get { return _Control_Number_Qty_Requested; }
            set { _Control_Number_Qty_Requested = value; MarkColumnModified("Control_Number_Qty_Requested"); }
        }

        /// <summary>
        /// Limit_By_Organization, Limit_Billing_Detail_By_Organization and Limit_By_Account are
        /// plain bools that default to false. Limit_By_CustomerCode is nullable and may be null, so
        /// code reading all four flags must handle that difference.
        /// </summary>
        private bool _Limit_By_Organization;
        [Column("Limit_By_Organization")]
        public bool Limit_By_Organization
        {
            get { return _Limit_By_Organization; }
            set { _Limit_By_Organization = value; MarkColumnModified("Limit_By_Organization"); }
        }

        private bool _Limit_Billing_Detail_By_Organization;
        [Column("Limit_Billing_Detail_By_Organization")]
        public bool Limit_Billing_Detail_By_Organization
        {
            get { return _Limit_Billing_Detail_By_Organization; }
            set { _Limit_Billing_Detail_By_Organization = value; MarkColumnModified("Limit_Billing_Detail_By_Organization"); }
        }

        private bool _Limit_By_Account;
        [Column("Limit_By_Account")]
        public bool Limit_By_Account
        {
            get { return _Limit_By_Account; }
            set { _Limit_By_Account = value; MarkColumnModified("Limit_By_Account"); }
        }

        /// <summary>
        /// This is a nullable bool, so a TCO can be marked VIP, marked not VIP, or left null.
        /// </summary>
        private bool? _VIP_TCO;
        [Column("VIP_TCO")]
        public bool? VIP_TCO
        {
            get { return _VIP_TCO; }
            set { _VIP_TCO = value; MarkColumnModified("VIP_TCO"); }
        }

        private bool? _Limit_By_CustomerCode;
        [Column("Limit_By_CustomerCode")]
        public bool? Limit_By_CustomerCode
        {
            get { return _Limit_By_CustomerCode; }
            set { _Limit_By_CustomerCode = value; MarkColumnModified("Limit_By_CustomerCode"); }
        }
    }
}
