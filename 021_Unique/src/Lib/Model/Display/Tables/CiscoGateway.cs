/*
 * Maps one CiscoGateway row: a gateway on a switch with its CucmGatewayGuid, domain, description,
 * product and protocol text. The constructor generates the row key through the setter, so it is
 * reported as modified at once, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoGateway")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoGateway : CairsDBRecord<CiscoGateway>
    {
        public CiscoGateway()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Separate from GUID: GUID is this row's own key made in the constructor, while
        /// CucmGatewayGuid is never generated here and only takes a value when assigned or mapped.
        /// </summary>
        private System.Guid _CucmGatewayGuid;
        [Column("CucmGatewayGuid")]
        public System.Guid CucmGatewayGuid
        {
            get { return _CucmGatewayGuid; }
            set { _CucmGatewayGuid = value; MarkColumnModified("CucmGatewayGuid"); }
        }

        private string _GatewayDomain;
        [Column("GatewayDomain")]
        public string GatewayDomain
        {
            get { return _GatewayDomain; }
            set { _GatewayDomain = value; MarkColumnModified("GatewayDomain"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Product;
        [Column("Product")]
        public string Product
        {
            get { return _Product; }
            set { _Product = value; MarkColumnModified("Product"); }
        }

        /// <summary>
        /// Product and Protocol are plain strings; no fixed set of allowed values is checked here.
        /// </summary>
        private string _Protocol;
        [Column("Protocol")]
        public string Protocol
        {
            get { return _Protocol; }
            set { _Protocol = value; MarkColumnModified("Protocol"); }
        }
    }
}
