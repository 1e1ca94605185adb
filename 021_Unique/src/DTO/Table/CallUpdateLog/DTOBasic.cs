/*
 * Row type for the CallUpdateLog table, mapped through both NPoco and
 * Unique.Utilities.DTO.Reflection attributes. It has only two columns, and both form the key.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CallUpdateLog
{
    ///<summary>
    ///Table DAO : <c>CallUpdateLog</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(CallUpdateLog))]
	[TableName(nameof(CallUpdateLog))]
	[Unique.Lib.NPoco.PrimaryKey(nameof(GUID)+","+nameof(TransactionGUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// GUID and TransactionGUID together form the composite key; NPoco receives them as one
		/// comma-separated string, GUID,TransactionGUID.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column(nameof(TransactionGUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(TransactionGUID))]
		public Guid TransactionGUID { get; set; }

		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
