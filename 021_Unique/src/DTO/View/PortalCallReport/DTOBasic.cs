/*
 * Holds one row of the PortalCallReport view, a per-call record. It carries the call's GUID and
 * the account, subscriber, organization and site it belongs to, plus the call's date, extension,
 * type, location, called number, cost and duration. Each property has both the reflection column
 * attribute and the Unique.Lib.NPoco Column, naming the same view column, under ExplicitColumns.
 * Query binds CommonQuery to this type, and Copy returns a shallow clone.
 */
using System;


using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalCallReport
{
    /// <summary>
    /// Besides IDTOBase, this class implements GUIDField, the only view DTO here to do so. Its GUID
    /// property is non-nullable and reads Guid.Empty until set.
    /// </summary>
    [Serializable]
	[TableOrView("PortalCallReport")]
	[TableName("PortalCallReport"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		#region Fields
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID
        {
            get;
            set;
        }
		/// <summary>
		/// BACGUID keeps the column name as is for the property name.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BACGUID")]
        [Unique.Lib.NPoco.Column("BACGUID")]
        public Guid? BACGUID
        {
            get;
            set;
        }
		/// <summary>
		/// AccountNumber, Subscriber, OrganizationName and Site are strings. The GUIDs beside them
		/// (BACGUID, SubscriberGUID, OrgGUID, SiteGUID) are all Guid? and may be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber")]
        [Unique.Lib.NPoco.Column("Subscriber")]
        public string Subscriber
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrgGUID")]
        [Unique.Lib.NPoco.Column("OrgGUID")]
        public Guid? OrgGUID
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site
        {
            get;
            set;
        }
		/// <summary>
		/// CallDate is a non-nullable DateTime, unlike the text date columns in PortalCallDetail.
		/// It therefore orders chronologically and defaults to DateTime.MinValue.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Date")]
        [Unique.Lib.NPoco.Column("Call_Date")]
        public DateTime CallDate
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Extension")]
        [Unique.Lib.NPoco.Column("Extension")]
        public string Extension
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Type")]
        [Unique.Lib.NPoco.Column("Call_Type")]
        public string CallType
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Country")]
        [Unique.Lib.NPoco.Column("Country")]
        public string Country
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("State")]
        [Unique.Lib.NPoco.Column("State")]
        public string State
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("City")]
        [Unique.Lib.NPoco.Column("City")]
        public string City
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Called_Number")]
        [Unique.Lib.NPoco.Column("Called_Number")]
        public string CalledNumber
        {
            get;
            set;
        }
		/// <summary>
		/// Cost is a non-nullable decimal and Duration a double, so both read 0 on a new instance
		/// rather than null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Cost")]
        [Unique.Lib.NPoco.Column("Cost")]
        public decimal Cost
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Duration")]
        [Unique.Lib.NPoco.Column("Duration")]
        public double Duration
        {
            get;
            set;
        }
		#endregion
				
		/// <summary>
		/// MemberwiseClone copies every member. All are value types or immutable strings, so the
		/// clone can be changed without affecting the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
	
	public class Query : CommonQuery<DTOBasic> { }
}
