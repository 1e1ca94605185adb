/*
 * Row type for the PortalCallDetailForManager view: the PortalCallDetail call fields plus
 * BillingAccountGUID, SubscriberGUID and a bill From/To date pair. Each property is tagged twice
 * with the same column name, for the reflection ColumnAttribute and for the Unique.Lib.NPoco
 * Column, under ExplicitColumns. Query ties CommonQuery to this type, and Copy returns a shallow
 * clone.
 */
using System;


using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalCallDetailForManager
{
    [Serializable]
	[TableOrView("PortalCallDetailForManager")]
	[TableName("PortalCallDetailForManager"), ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
		#region Fields
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public Guid? BilledHistoryGUID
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
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Country")]
        [Unique.Lib.NPoco.Column("Country")]
        public string Country
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Number")]
        [Unique.Lib.NPoco.Column("Number")]
        public string Number
        {
            get;
            set;
        }
		/// <summary>
		/// CalledNumber maps to the column Called_Number through both attributes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Called_Number")]
        [Unique.Lib.NPoco.Column("Called_Number")]
        public string CalledNumber
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TotalCost")]
        [Unique.Lib.NPoco.Column("TotalCost")]
        public decimal? TotalCost
        {
            get;
            set;
        }
		/// <summary>
		/// BillingAccountGUID and SubscriberGUID are non-nullable Guids while BilledHistoryGUID is
		/// Guid?. A new instance therefore holds Guid.Empty in these two until they are loaded.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid BillingAccountGUID
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid SubscriberGUID
        {
            get;
            set;
        }
		/// <summary>
		/// Bill_From_Date and Bill_To_Date are non-nullable DateTime, so unset each holds
		/// DateTime.MinValue.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bill_From_Date")]
        [Unique.Lib.NPoco.Column("Bill_From_Date")]
        public DateTime BillFromDate
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bill_To_Date")]
        [Unique.Lib.NPoco.Column("Bill_To_Date")]
        public DateTime BillToDate
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Original_Called_Date")]
        [Unique.Lib.NPoco.Column("Original_Called_Date")]
        public DateTime? OriginalCalledDate
        {
            get;
            set;
        }
		/// <summary>
		/// The call's date and time as text, which compare as strings. Use OriginalCalledDate for
		/// chronological order.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CalledDate")]
        [Unique.Lib.NPoco.Column("CalledDate")]
        public string CalledDate
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CalledTime")]
        [Unique.Lib.NPoco.Column("CalledTime")]
        public string CalledTime
        {
            get;
            set;
        }
		/// <summary>
		/// Duration is a plain double that defaults to 0, while TotalCost is decimal? and may be
		/// null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Duration")]
        [Unique.Lib.NPoco.Column("Duration")]
        public double Duration
        {
            get;
            set;
        }
		#endregion
				
		/// <summary>
		/// MemberwiseClone copies each value. Because the only members are value types and strings,
		/// edits to the clone do not reach the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
	
	public class Query : CommonQuery<DTOBasic> { }
}
