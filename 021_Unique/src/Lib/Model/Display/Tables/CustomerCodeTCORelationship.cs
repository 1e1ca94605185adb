/*
 * Represents a CustomerCodeTCORelationship row as an NPoco record built on CairsDBRecord. It uses
 * the same table and column names as the DTOBasic in Unique.DTO.View.CustomerCodeTCORelationship,
 * but here the property names keep the column's underscores. Each property keeps its value in a
 * private backing field and reports every assignment through MarkColumnModified, passing the same
 * string that appears in its Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeTCORelationship")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeTCORelationship : CairsDBRecord<CustomerCodeTCORelationship>
    {
        /// <summary>
        /// Every setter in this class first stores the value and then calls MarkColumnModified. It
        /// does this on every assignment, even when the new value equals the current one.
        /// </summary>
        private System.Guid _TCOGUID;
        /// <summary>
        /// The column name is written twice, here and in the setter's MarkColumnModified call.
        /// Renaming a column means changing both strings so that the name being marked matches the
        /// name being mapped.
        /// </summary>
        [Column("TCOGUID")]
        public System.Guid TCOGUID
        {
            get { return _TCOGUID; }
            set { _TCOGUID = value; MarkColumnModified("TCOGUID"); }
        }

        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        /// <summary>
        /// This is the only nullable property. Assigning null stores it and marks the column
        /// exactly as any other value would.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _Telephone_Control_Officer_Group;
        [Column("Telephone_Control_Officer_Group")]
        public string Telephone_Control_Officer_Group
        {
            get { return _Telephone_Control_Officer_Group; }
            set { _Telephone_Control_Officer_Group = value; MarkColumnModified("Telephone_Control_Officer_Group"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _Rank;
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }
    }
}
