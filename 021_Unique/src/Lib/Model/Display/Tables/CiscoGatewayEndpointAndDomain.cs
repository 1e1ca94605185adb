/*
 * Maps rows of CiscoGatewayEndpointAndDomain, which list a gateway endpoint for a phone with its
 * gateway domain, endpoint name, description, unit and subunit product names and port details, all
 * as text. No PrimaryKey attribute and no constructor are declared, so the class generates no key
 * and CiscoPhoneGuid is its only Guid column. Each setter stores the value and reports the column
 * name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoGatewayEndpointAndDomain")]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoGatewayEndpointAndDomain : CairsDBRecord<CiscoGatewayEndpointAndDomain>
    {
        /// <summary>
        /// Non-nullable, so a new instance holds the type's default until a phone key is assigned
        /// or read.
        /// </summary>
        private System.Guid _CiscoPhoneGuid;
        [Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        private string _Gateway_Domain;
        [Column("Gateway_Domain")]
        public string Gateway_Domain
        {
            get { return _Gateway_Domain; }
            set { _Gateway_Domain = value; MarkColumnModified("Gateway_Domain"); }
        }

        private string _Endpoint_Name;
        [Column("Endpoint_Name")]
        public string Endpoint_Name
        {
            get { return _Endpoint_Name; }
            set { _Endpoint_Name = value; MarkColumnModified("Endpoint_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Unit_Product_Name;
        [Column("Unit_Product_Name")]
        public string Unit_Product_Name
        {
            get { return _Unit_Product_Name; }
            set { _Unit_Product_Name = value; MarkColumnModified("Unit_Product_Name"); }
        }

        private string _Subunit_Product_Name;
        [Column("Subunit_Product_Name")]
        public string Subunit_Product_Name
        {
            get { return _Subunit_Product_Name; }
            set { _Subunit_Product_Name = value; MarkColumnModified("Subunit_Product_Name"); }
        }

        /// <summary>
        /// Port details come as one string, whereas CiscoGatewayMember holds slot, subunit and port
        /// as separate bytes; nothing here converts between the two forms.
        /// </summary>
        private string _Port_Information;
        [Column("Port_Information")]
        public string Port_Information
        {
            get { return _Port_Information; }
            set { _Port_Information = value; MarkColumnModified("Port_Information"); }
        }
    }
}
