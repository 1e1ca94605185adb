/*
 * Maps rows of the table or view named "WorkProjectFullApprovalStatusTCO" onto the DTOBasic object
 * and gives that row type a query class. DTOBasic carries two sets of column attributes on each
 * property: one read by the NPoco mapper and one by the project's own reflection helpers. Both
 * sets take their column names from the SchemaDef constants in the same namespace, so one constant
 * feeds both mappers. Query only closes the generic CommonQuery over DTOBasic, and Copy gives
 * callers a detached duplicate of a loaded row.
 */
using System;
using System.Data.SqlTypes;
using _root = Unique.CoreBase;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectFullApprovalStatusTCO
{
	/// <summary>
	/// [ExplicitColumns] tells NPoco to map only properties that carry its Column attribute, so a
	/// property added here without one is ignored on reads and writes. TableOrView and TableName
	/// both take SchemaDef.TableOrViewName; attribute arguments must be compile-time constants,
	/// which is why SchemaDef uses const strings.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Each property has two Column attributes with the same SchemaDef constant, one per
		/// mapper; changing the constant updates both at once. GUID is a non-nullable Guid, unlike
		/// the other Guid columns here.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite)]
		public string Site { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderNumber)]
		public string GeneralOrderNumber { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdOrderNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderNumber)]
		public string OrderNumber { get; set; }

		/// <summary>
		/// Nullable Guid, so a missing order link is held as null rather than a default Guid value.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrderGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderGUID)]
		public System.Nullable<System.Guid> OrderGUID { get; set; }

		/// <summary>
		/// Stored as a nullable int, so no status is held as null; the meaning of each number is
		/// not defined in this type.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdResourceApprovalStatus)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdResourceApprovalStatus)]
		public System.Nullable<System.Int32> ResourceApprovalStatus { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdResourceNotes)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdResourceNotes)]
		public string ResourceNotes { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdPackageName)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPackageName)]
		public string PackageName { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganization)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganization)]
		public string Organization { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdBuilding)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuilding)]
		public string Building { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdTCOGuid)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTCOGuid)]
		public System.Nullable<System.Guid> TCOGuid { get; set; }

		/// <summary>
		/// OpenDate is a plain DateTime and CloseDate is nullable, so only the close date can be
		/// absent on a row.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdOpenDate)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOpenDate)]
		public System.DateTime OpenDate { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdCloseDate)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCloseDate)]
		public System.Nullable<System.DateTime> CloseDate { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
		public System.Nullable<System.Guid> SubscriberGUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberName)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberName)]
		public string SubscriberName { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
		public System.Guid SiteGUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
		public System.Nullable<System.Guid> OrganizationGUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdBuildingGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
		public System.Nullable<System.Guid> BuildingGUID { get; set; }

		/// <summary>
		/// The ten miscellaneous text columns follow one pattern: property
		/// GeneralOrderMiscellaneousN maps to the SchemaDef constant with the same suffix.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous1)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous1)]
		public string GeneralOrderMiscellaneous1 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous2)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous2)]
		public string GeneralOrderMiscellaneous2 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous3)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous3)]
		public string GeneralOrderMiscellaneous3 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous4)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous4)]
		public string GeneralOrderMiscellaneous4 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous5)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous5)]
		public string GeneralOrderMiscellaneous5 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous6)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous6)]
		public string GeneralOrderMiscellaneous6 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous7)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous7)]
		public string GeneralOrderMiscellaneous7 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous8)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous8)]
		public string GeneralOrderMiscellaneous8 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous9)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous9)]
		public string GeneralOrderMiscellaneous9 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous10)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderMiscellaneous10)]
		public string GeneralOrderMiscellaneous10 { get; set; }

		/// <summary>
		/// The five general order dates are all nullable DateTime values mapped the same way.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate1)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderDate1)]
		public System.Nullable<System.DateTime> GeneralOrderDate1 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate2)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderDate2)]
		public System.Nullable<System.DateTime> GeneralOrderDate2 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate3)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderDate3)]
		public System.Nullable<System.DateTime> GeneralOrderDate3 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate4)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderDate4)]
		public System.Nullable<System.DateTime> GeneralOrderDate4 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate5)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGeneralOrderDate5)]
		public System.Nullable<System.DateTime> GeneralOrderDate5 { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdResourceManagerGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdResourceManagerGUID)]
		public System.Nullable<System.Guid> ResourceManagerGUID { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a string, Guid, DateTime or
		/// a nullable value type, so editing the copy's properties never changes the original row
		/// object.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Adds nothing to CommonQuery; it only fixes the row type to this DTOBasic so callers can
	/// create a typed query without naming the generic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
		public Query() : base()
		{}
	}

}
