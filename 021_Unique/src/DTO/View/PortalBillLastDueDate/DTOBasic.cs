/*
 * Describes one row of the PortalBillLastDueDate view as a DTOBasic with two Guid keys and a
 * nullable last due date. Each property is tagged twice with the same column name, once for the
 * reflection ColumnAttribute and once for the Unique.Lib.NPoco Column. Query binds CommonQuery to
 * this row type.
 */
using System;


using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalBillLastDueDate
{
    [Serializable]
	[TableOrView("PortalBillLastDueDate")]
	[TableName("PortalBillLastDueDate"), ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
		#region Fields
		/// <summary>
		/// Both Guid properties are non-nullable, so a new instance holds Guid.Empty in each until
		/// set, while LastDueDate may be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public Guid BilledHistoryGUID
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid BillingAccountGUID
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Due_Date")]
        [Unique.Lib.NPoco.Column("Last_Due_Date")]
        public DateTime? LastDueDate
        {
            get;
            set;
        }
		#endregion
				
		/// <summary>
		/// MemberwiseClone makes a shallow copy, but every property here is a value type, so the
		/// clone shares nothing mutable with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
	
	public class Query : CommonQuery<DTOBasic> { }
}
