/*
 * Row type for the PortalCallDetail view: per-call fields under an optional BilledHistoryGUID,
 * covering location, numbers, cost, call date and time, and duration. Each property carries two
 * column attributes that name the same view column, one from the reflection layer and one from
 * Unique.Lib.NPoco, and the class is marked ExplicitColumns. Query is an empty CommonQuery
 * subclass bound to this type.
 */
using System;


using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalCallDetail
{
    [Serializable]
	[TableOrView("PortalCallDetail")]
	[TableName("PortalCallDetail"), ExplicitColumns]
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
		/// The property name drops the underscore of the Called_Number column, but both attribute
		/// strings must keep the column spelling.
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
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Original_Called_Date")]
        [Unique.Lib.NPoco.Column("Original_Called_Date")]
        public DateTime? OriginalCalledDate
        {
            get;
            set;
        }
		/// <summary>
		/// CalledDate and CalledTime are strings, so comparing or sorting them follows characters,
		/// not time. OriginalCalledDate holds the typed value.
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
		/// Duration is non-nullable, so a fresh instance reports 0 until a value is loaded.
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
		/// Shallow clone. All members are value types or strings, so nothing shared between copies
		/// can change.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
	
	public class Query : CommonQuery<DTOBasic> { }
}
