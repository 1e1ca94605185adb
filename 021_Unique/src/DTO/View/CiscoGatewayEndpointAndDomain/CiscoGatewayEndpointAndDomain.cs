using System;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using System.Xml.Serialization;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CiscoGatewayEndpointAndDomain 
{
	/// <summary>
	/// Schema definition.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This DTO's table or view name.
		/// </summary>
		public const string TableOrViewName = "CiscoGatewayEndpointAndDomain";
		/// <summary>
		/// Field name: CiscoPhoneGuid
		/// </summary>
		public const string FdCiscoPhoneGuid = "CiscoPhoneGuid";
		/// <summary>
		/// Field name: GatewayDomain
		/// </summary>
		public const string FdGatewayDomain = "Gateway_Domain";
		/// <summary>
		/// Field name: EndpointName
		/// </summary>
		public const string FdEndpointName = "Endpoint_Name";
		/// <summary>
		/// Field name: Description
		/// </summary>
		public const string FdDescription = "Description";
		/// <summary>
		/// Field name: UnitProductName
		/// </summary>
		public const string FdUnitProductName = "Unit_Product_Name";
		/// <summary>
		/// Field name: SubunitProductName
		/// </summary>
		public const string FdSubunitProductName = "Subunit_Product_Name";
		/// <summary>
		/// Field name: PortInformation
		/// </summary>
		public const string FdPortInformation = "Port_Information";
	} // end of class SchemaDef
	/// <summary>
	/// Name of this DTO's table or view and its field names as string constants.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Get name of this DTO's table or view.
		/// </summary>
		/// <returns>Name of this DTO's table or view.</returns>
		public string TableOrViewName()
		{
			// This must match SchemaDef.TableOrViewName and the TableOrView and TableName
			// attributes on DTOBasic. Each is a separate literal kept by hand.
			return "CiscoGatewayEndpointAndDomain";
		}
		/// <summary>
		/// Get column name of CiscoPhoneGuid.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of CiscoPhoneGuid.</returns>
		public string FnCiscoPhoneGuid(bool includeTableName = false)
		{
			// This column is spelled "CiscoPhoneGuid" with no underscore, while the other columns
			// of this view use underscores; FnEndpointName(), for example, gives "Endpoint_Name".
			var CiscoPhoneGuid = "CiscoPhoneGuid";
			if (includeTableName)
			{
				// The prefix is unquoted, e.g. "CiscoGatewayEndpointAndDomain.CiscoPhoneGuid".
				// Pass true whenever this view is joined, because Description also exists in the
				// CiscoMenuList views.
				CiscoPhoneGuid = "CiscoGatewayEndpointAndDomain." + CiscoPhoneGuid;
			}
			return CiscoPhoneGuid;
		}
		/// <summary>
		/// Get column name of GatewayDomain.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of GatewayDomain.</returns>
		public string FnGatewayDomain(bool includeTableName = false)
		{
			var GatewayDomain = "Gateway_Domain";
			if (includeTableName)
			{
				GatewayDomain = "CiscoGatewayEndpointAndDomain." + GatewayDomain;
			}
			return GatewayDomain;
		}
		/// <summary>
		/// Get column name of EndpointName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of EndpointName.</returns>
		public string FnEndpointName(bool includeTableName = false)
		{
			var EndpointName = "Endpoint_Name";
			if (includeTableName)
			{
				EndpointName = "CiscoGatewayEndpointAndDomain." + EndpointName;
			}
			return EndpointName;
		}
		/// <summary>
		/// Get column name of Description.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of Description.</returns>
		public string FnDescription(bool includeTableName = false)
		{
			var Description = "Description";
			if (includeTableName)
			{
				Description = "CiscoGatewayEndpointAndDomain." + Description;
			}
			return Description;
		}
		/// <summary>
		/// Get column name of UnitProductName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of UnitProductName.</returns>
		public string FnUnitProductName(bool includeTableName = false)
		{
			var UnitProductName = "Unit_Product_Name";
			if (includeTableName)
			{
				UnitProductName = "CiscoGatewayEndpointAndDomain." + UnitProductName;
			}
			return UnitProductName;
		}
		/// <summary>
		/// Get column name of SubunitProductName.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of SubunitProductName.</returns>
		public string FnSubunitProductName(bool includeTableName = false)
		{
			var SubunitProductName = "Subunit_Product_Name";
			if (includeTableName)
			{
				SubunitProductName = "CiscoGatewayEndpointAndDomain." + SubunitProductName;
			}
			return SubunitProductName;
		}
		/// <summary>
		/// Get column name of PortInformation.
		/// </summary>
		/// <param name="includeTableName">
		/// Specify whether the name of this DTO's table or view is included.
		/// </param>
		/// <returns>Column name of PortInformation.</returns>
		public string FnPortInformation(bool includeTableName = false)
		{
			var PortInformation = "Port_Information";
			if (includeTableName)
			{
				PortInformation = "CiscoGatewayEndpointAndDomain." + PortInformation;
			}
			return PortInformation;
		}
	} // SchemaName class
	/// <summary>
	/// This is a read-only row of the gateway view. Unlike the CiscoMenuList DTOs, it does not
	/// implement GUIDField and has no GUID column; its only Guid column is CiscoPhoneGuid.
	/// ExplicitColumns limits NPoco to properties that carry its Column attribute. Keep both Column
	/// attributes on a property equal.
	/// </summary>
	[Serializable]
	[TableOrView("CiscoGatewayEndpointAndDomain")]
	[TableName("CiscoGatewayEndpointAndDomain")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		/// <summary> Cisco_Telecom_Gateway_Vw.CiscoPhoneGuid </summary>
		[Unique.Utilities.DTO.Reflection.Column("CiscoPhoneGuid")]
		[Unique.Lib.NPoco.Column("CiscoPhoneGuid")]
		public System.Guid CiscoPhoneGuid { get; set; }
		/// <summary> Cisco_Telecom_Gateway_Vw.Domain </summary>
		[Unique.Utilities.DTO.Reflection.Column("Gateway_Domain")]
		[Unique.Lib.NPoco.Column("Gateway_Domain")]
		public string GatewayDomain { get; set; }
		/// <summary> Cisco_Telecom_Gateway_Vw.EndpointName </summary>
		[Unique.Utilities.DTO.Reflection.Column("Endpoint_Name")]
		[Unique.Lib.NPoco.Column("Endpoint_Name")]
		public string EndpointName { get; set; }
		/// <summary> Cisco_Telecom_Gateway_Vw.Description </summary>
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description { get; set; }
		/// <summary> Cisco_Telecom_Gateway_Vw.UnitProductName </summary>
		[Unique.Utilities.DTO.Reflection.Column("Unit_Product_Name")]
		[Unique.Lib.NPoco.Column("Unit_Product_Name")]
		public string UnitProductName { get; set; }
		/// <summary> Cisco_Telecom_Gateway_Vw.SubunitProductName </summary>
		[Unique.Utilities.DTO.Reflection.Column("Subunit_Product_Name")]
		[Unique.Lib.NPoco.Column("Subunit_Product_Name")]
		public string SubunitProductName { get; set; }
		/// <summary> Cisco_Telecom_Gateway_Vw.PortInformation </summary>
		[Unique.Utilities.DTO.Reflection.Column("Port_Information")]
		[Unique.Lib.NPoco.Column("Port_Information")]
		public string PortInformation { get; set; }

		/// <summary>
		/// Make a copied <see cref="DTOBasic"/> instance.
		/// </summary>
		/// <returns>A copied <see cref="DTOBasic"/> instance.</returns>
		public DTOBasic Copy()
		{
			// This is a shallow copy. Every field is a Guid or an immutable string, so the copy
			// and the original share nothing that either can change.
			return (DTOBasic)this.MemberwiseClone();
		}
	} // end of DTOBasic class

	/// <summary>
	/// This adds nothing to CommonQuery; it names the generic query over this namespace's DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
} // end of namespace
