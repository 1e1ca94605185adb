/*
 * Describes the WorkOrderDescriptionView database object. SchemaName returns its column names,
 * optionally prefixed with "WorkOrderDescriptionView.". DTOBasic is the attribute-mapped row type
 * for the same columns, and Query specialises CommonQuery for DTOBasic. The column strings appear
 * in both SchemaName and DTOBasic and must be kept identical.
 */
using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel; 

using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkOrderDescriptionView
{
	/// <summary>
	/// Each method returns the bare column name, or the qualified name when includeTableName is
	/// true. For example, FnSiteName() returns "Site_Name" and FnSiteName(true) returns
	/// "WorkOrderDescriptionView.Site_Name". No state is kept between calls.
	/// </summary>
	public class SchemaName{
		public string TableOrViewName() {
			return "WorkOrderDescriptionView";
		}
		public string FnGUID(bool includeTableName=false){
			var ls = "GUID";
			if(includeTableName){ ls = "WorkOrderDescriptionView."+ls; }
			return ls;
		}
		public string FnSiteGUID(bool includeTableName=false){
			var ls = "SiteGUID";
			if(includeTableName){ ls = "WorkOrderDescriptionView."+ls; }
			return ls;
		}
		public string FnOrderNumber(bool includeTableName=false){
			var ls = "Order_Number";
			if(includeTableName){ ls = "WorkOrderDescriptionView."+ls; }
			return ls;
		}
		public string FnSiteName(bool includeTableName=false){
			var ls = "Site_Name";
			if(includeTableName){ ls = "WorkOrderDescriptionView."+ls; }
			return ls;
		}
		public string FnBuildingName(bool includeTableName=false){
			var ls = "Building_Name";
			if(includeTableName){ ls = "WorkOrderDescriptionView."+ls; }
			return ls;
		}
		public string FnDescription(bool includeTableName=false){
			var ls = "Description";
			if(includeTableName){ ls = "WorkOrderDescriptionView."+ls; }
			return ls;
		}
		public string FnStatus(bool includeTableName=false){
			var ls = "Status";
			if(includeTableName){ ls = "WorkOrderDescriptionView."+ls; }
			return ls;
		}
		public string FnCurrentTimeFrame(bool includeTableName=false){
			var ls = "Current_Time_Frame";
			if(includeTableName){ ls = "WorkOrderDescriptionView."+ls; }
			return ls;
		}
	}

	/// <summary>
	/// ExplicitColumns limits the mapping to properties that carry Column attributes. Each
	/// attribute library is given the view name separately.
	/// </summary>
	[Serializable]
	[TableOrView("WorkOrderDescriptionView")]
	[TableName("WorkOrderDescriptionView")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField {

		[Unique.Lib.NPoco.Column ("GUID")]
		[Unique.Utilities.DTO.Reflection.Column ("GUID")]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column ("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.Column ("SiteGUID")]
		public Guid SiteGUID { get; set; }

		[Unique.Lib.NPoco.Column ("Order_Number")]
		[Unique.Utilities.DTO.Reflection.Column ("Order_Number")]
		public string OrderNumber { get; set; }

		[Unique.Lib.NPoco.Column ("Site_Name")]
		[Unique.Utilities.DTO.Reflection.Column ("Site_Name")]
		public string SiteName { get; set; }

		[Unique.Lib.NPoco.Column ("Building_Name")]
		[Unique.Utilities.DTO.Reflection.Column ("Building_Name")]
		public string BuildingName { get; set; }

		[Unique.Lib.NPoco.Column ("Description")]
		[Unique.Utilities.DTO.Reflection.Column ("Description")]
		public string Description { get; set; }

		/// <summary>
		/// Status and CurrentTimeFrame are non-nullable bytes, so each holds 0 through 255 and
		/// cannot represent null.
		/// </summary>
		[Unique.Lib.NPoco.Column ("Status")]
		[Unique.Utilities.DTO.Reflection.Column ("Status")]
		public byte Status { get; set; }

		[Unique.Lib.NPoco.Column ("Current_Time_Frame")]
		[Unique.Utilities.DTO.Reflection.Column ("Current_Time_Frame")]
		public byte CurrentTimeFrame { get; set; }



		/// <summary>
		/// A shallow copy is enough here, because every property is a Guid, a string or a byte, and
		/// none of these can be shared mutably between the copy and the original.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic)this.MemberwiseClone();
		} 
  

	}
	/// <summary>
	/// Adds nothing beyond a parameterless constructor that defers to CommonQuery.
	/// </summary>
	public class Query: CommonQuery<DTOBasic>{ 
   
    	public Query(): base()  {}
	}
	
}
