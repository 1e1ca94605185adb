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
    			/// GUID fulfils the GUIDField interface and is the single key the class summary
    			/// refers to.
    			/// </summary>
    			[Column("GUID")]
    		[ColumnAttribute("GUID")]
		public Guid GUID { get; set; }

		#endregion

		/// <summary>
		/// CustomerCodeGUID and CallDate are non-nullable, so an unloaded instance holds Guid.Empty
		/// and DateTime.MinValue.
		/// </summary>
		[Column("CustomerCodeGUID")]
		[ColumnAttribute("CustomerCodeGUID")]
		public Guid CustomerCodeGUID { get; set; }
		
		[Column("Customer_Code")]
		[ColumnAttribute("Customer_Code")]
		public string CustomerCode { get; set; }
		
		[Column("Subscriber")]
		[ColumnAttribute("Subscriber")]
		public string Subscriber { get; set; }
		
		[Column("SubscriberGUID")]
		[ColumnAttribute("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }
		
		[Column("OrgGUID")]
		[ColumnAttribute("OrgGUID")]
		public Guid? OrgGUID { get; set; }
		
		[Column("Organization_Name")]
		[ColumnAttribute("Organization_Name")]
		public string OrganizationName { get; set; }
		
		[Column("SiteGUID")]
		[ColumnAttribute("SiteGUID")]
		public Guid? SiteGUID { get; set; }
		
		[Column("Site")]
		[ColumnAttribute("Site")]
		public string Site { get; set; }
		
		[Column("Call_Date")]
		[ColumnAttribute("Call_Date")]
		public DateTime CallDate { get; set; }
		
		[Column("Extension")]
		[ColumnAttribute("Extension")]
		public string Extension { get; set; }
		
		[Column("Call_Type")]
		[ColumnAttribute("Call_Type")]
		public string CallType { get; set; }
		
		[Column("Country")]
		[ColumnAttribute("Country")]
		public string Country { get; set; }
		
		[Column("State")]
		[ColumnAttribute("State")]
		public string State { get; set; }
		
		[Column("City")]
		[ColumnAttribute("City")]
		public string City { get; set; }
		
		[Column("Called_Number")]
		[ColumnAttribute("Called_Number")]
		public string CalledNumber { get; set; }
		
		[Column("Cost")]
		[ColumnAttribute("Cost")]
		public decimal Cost { get; set; }
		
		/// <summary>
		/// Duration is a double here, while the charge-detail view keeps seconds in a long?.
		/// </summary>
		[Column("Duration")]
		[ColumnAttribute("Duration")]
		public double Duration { get; set; }

		/// <summary>
		/// Shallow copy. All properties are strings or value types, so the copy shares no mutable
		/// state with the original.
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
