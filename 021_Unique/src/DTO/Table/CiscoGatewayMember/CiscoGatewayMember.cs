/*
 * Maps rows of the Cisco_Gateway_Member table, each tied to a gateway GUID and addressed by slot,
 * subunit and port numbers plus a CUCM member id string. A field-by-field match and a query helper
 * entry point work on the same row class. The mapped table name uses underscores, unlike the
 * namespace.
 */
using System;
using Unique;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPocoMap = Unique.Lib.NPoco;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoGatewayMember
{
    [Serializable]
    [TableOrView("Cisco_Gateway_Member")]
    [TableName("Cisco_Gateway_Member")]
    [NPocoMap.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :IDTOBase, GUIDField
    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column("GUID")]
        [NPocoMap.Column("GUID")]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column("CiscoGatewayGuid")]
        [NPocoMap.Column("CiscoGatewayGuid")]
        public System.Guid CiscoGatewayGuid { get; set; }

        /// <summary>
        /// Slot, Subunit and Port are bytes, so each holds 0 to 255; assigning an int needs an
        /// explicit cast, which wraps outside a checked context, e.g. (byte)300 gives 44.
        /// </summary>
        [DtoReflection.Column("Slot")]
        [NPocoMap.Column("Slot")]
        public byte Slot { get; set; }

        [DtoReflection.Column("Subunit")]
        [NPocoMap.Column("Subunit")]
        public byte Subunit { get; set; }

        [DtoReflection.Column("Port")]
        [NPocoMap.Column("Port")]
        public byte Port { get; set; }

        [DtoReflection.Column("CucmMemberId")]
        [NPocoMap.Column("CucmMemberId")]
        public string CucmMemberId { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Compares the key, the gateway GUID, the three byte positions and the member id in that
        /// order, stopping at the first difference; both arguments must be non-null and the id
        /// compares case-sensitively.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.CiscoGatewayGuid != second.CiscoGatewayGuid) return false;
            if (first.Slot != second.Slot) return false;
            if (first.Subunit != second.Subunit) return false;
            if (first.Port != second.Port) return false;
            if (first.CucmMemberId != second.CucmMemberId) return false;

            return true;
        }
    }

    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
