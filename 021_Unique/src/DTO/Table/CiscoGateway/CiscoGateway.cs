/*
 * Describes the CiscoGateway table, whose rows hold a switch GUID, a CUCM gateway GUID and four
 * text columns: domain, description, product and protocol. Schema names are available as constants
 * in SchemaDef and as methods in SchemaName that can add the table prefix, while the row class
 * maps each property for both NPoco and the project's reflection helpers. Compare.IsMatch gives
 * field-by-field equality over the seven mapped columns, and Query.GetHelper supplies a query
 * helper typed to the row and to SchemaName.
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

namespace Unique.DTO.Table.CiscoGateway
{
    /// <summary>
    /// Every column name here equals its DTOBasic property name, which is not so in every table
    /// file.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CiscoGateway";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdCucmGatewayGuid = "CucmGatewayGuid";
        public const string FdGatewayDomain = "GatewayDomain";
        public const string FdDescription = "Description";
        public const string FdProduct = "Product";
        public const string FdProtocol = "Protocol";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "CiscoGateway";
        }

        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "CiscoGateway.GUID"; every method in this
        /// class follows the same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "CiscoGateway." + name;
            }
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "CiscoGateway." + name;
            }
            return name;
        }

        public string FnCucmGatewayGuid(bool includeTableName = false)
        {
            string name = "CucmGatewayGuid";
            if (includeTableName)
            {
                name = "CiscoGateway." + name;
            }
            return name;
        }

        public string FnGatewayDomain(bool includeTableName = false)
        {
            string name = "GatewayDomain";
            if (includeTableName)
            {
                name = "CiscoGateway." + name;
            }
            return name;
        }

        public string FnDescription(bool includeTableName = false)
        {
            string name = "Description";
            if (includeTableName)
            {
                name = "CiscoGateway." + name;
            }
            return name;
        }

        public string FnProduct(bool includeTableName = false)
        {
            string name = "Product";
            if (includeTableName)
            {
                name = "CiscoGateway." + name;
            }
            return name;
        }

        public string FnProtocol(bool includeTableName = false)
        {
            string name = "Protocol";
            if (includeTableName)
            {
                name = "CiscoGateway." + name;
            }
            return name;
        }
    }

    /// <summary>
    /// TableOrView and TableName both name the table and must agree with SchemaDef.TableOrViewName;
    /// ExplicitColumns limits NPoco to properties carrying its Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("CiscoGateway")]
    [TableName("CiscoGateway")]
    [NPocoMap.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :IDTOBase, GUIDField
    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column("GUID")]
        [NPocoMap.Column("GUID")]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column("SwitchGUID")]
        [NPocoMap.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }

        [DtoReflection.Column("CucmGatewayGuid")]
        [NPocoMap.Column("CucmGatewayGuid")]
        public System.Guid CucmGatewayGuid { get; set; }

        /// <summary>
        /// The four text properties default to null and have no length or content checks in this
        /// class.
        /// </summary>
        [DtoReflection.Column("GatewayDomain")]
        [NPocoMap.Column("GatewayDomain")]
        public string GatewayDomain { get; set; }

        [DtoReflection.Column("Description")]
        [NPocoMap.Column("Description")]
        public string Description { get; set; }

        [DtoReflection.Column("Product")]
        [NPocoMap.Column("Product")]
        public string Product { get; set; }

        [DtoReflection.Column("Protocol")]
        [NPocoMap.Column("Protocol")]
        public string Protocol { get; set; }

        /// <summary>
        /// Shallow clone; all fields are Guids or strings, so the copy's properties can be changed
        /// without affecting this row.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field in declaration order. Both arguments must be
        /// non-null. Strings compare ordinally and case-sensitively, so "SIP" and "sip" differ;
        /// null matches only null, and an empty string does not match null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.CucmGatewayGuid != second.CucmGatewayGuid) return false;
            if (first.GatewayDomain != second.GatewayDomain) return false;
            if (first.Description != second.Description) return false;
            if (first.Product != second.Product) return false;
            if (first.Protocol != second.Protocol) return false;

            return true;
        }
    }

    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new helper per call, typed to this DTOBasic and SchemaName.
        /// </summary>
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
