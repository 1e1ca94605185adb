/*
 * Maps one row of the PortalDynamicCallReport view onto a serializable object, and defines the
 * query type for fetching such rows. Each property carries two Column attributes with the same
 * column name, one read by the NPoco-based mapper in Unique.Lib.NPoco and one by the reflection
 * helpers in Unique.Utilities.DTO.Reflection, so both layers bind the same field. ExplicitColumns
 * restricts NPoco mapping to properties that carry its Column attribute. Query only closes the
 * generic CommonQuery over this DTO and adds nothing of its own.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalDynamicCallReport
{
	/// <summary>
	/// Used for a Table or View that has a single primary key
	/// </summary>
	[Serializable]
	[TableOrView("PortalDynamicCallReport")]
	[TableName("PortalDynamicCallReport")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region GUIDField 接口内的属性

    			/// <summary>
    			/// GUID satisfies the GUIDField interface; renaming the property or its column text
    			/// breaks that contract and both mappings.
    			/// </summary>
    			[Unique.Lib.NPoco.Column("GUID")]
    		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }

		#endregion

		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
		public Guid CustomerCodeGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Customer_Code")]
		[Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
		public string CustomerCode { get; set; }
		
		[Unique.Lib.NPoco.Column("Subscriber")]
		[Unique.Utilities.DTO.Reflection.Column("Subscriber")]
		public string Subscriber { get; set; }
		
		/// <summary>
		/// SubscriberGUID, OrgGUID and SiteGUID are nullable, so a row may lack them;
		/// CustomerCodeGUID, CallDate, Cost and Duration are not, and start at their type defaults
		/// on a new instance.
		/// </summary>
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("OrgGUID")]
		[Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
		public Guid? OrgGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Organization_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		public string OrganizationName { get; set; }
		
		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		public Guid? SiteGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Site")]
		[Unique.Utilities.DTO.Reflection.Column("Site")]
		public string Site { get; set; }
		
		[Unique.Lib.NPoco.Column("Call_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Call_Date")]
		public DateTime CallDate { get; set; }
		
		[Unique.Lib.NPoco.Column("Extension")]
		[Unique.Utilities.DTO.Reflection.Column("Extension")]
		public string Extension { get; set; }
		
		[Unique.Lib.NPoco.Column("Call_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		public string CallType { get; set; }
		
		[Unique.Lib.NPoco.Column("Country")]
		[Unique.Utilities.DTO.Reflection.Column("Country")]
		public string Country { get; set; }
		
		[Unique.Lib.NPoco.Column("State")]
		[Unique.Utilities.DTO.Reflection.Column("State")]
		public string State { get; set; }
		
		[Unique.Lib.NPoco.Column("City")]
		[Unique.Utilities.DTO.Reflection.Column("City")]
		public string City { get; set; }
		
		[Unique.Lib.NPoco.Column("Called_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Called_Number")]
		public string CalledNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Cost")]
		[Unique.Utilities.DTO.Reflection.Column("Cost")]
		public decimal Cost { get; set; }
		
		[Unique.Lib.NPoco.Column("Duration")]
		[Unique.Utilities.DTO.Reflection.Column("Duration")]
		public double Duration { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy; every field is a value type, nullable value type
		/// or immutable string, so changing the copy's properties leaves the source unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) MemberwiseClone();
		}
	}

	/// <summary>
	/// Used by DAO Query method to take in a set of parameters
	/// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
		
    }
}
