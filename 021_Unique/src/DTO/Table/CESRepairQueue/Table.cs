/*
 * Maps a CESRepairQueue row to DTOBasic, compares two rows column by column and exposes a query
 * helper typed on SchemaName.
 */
using System;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Linq.Expressions;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CESRepairQueue  {
	[System.Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {

		#region Row Data

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID  { get; set; }

        /// <summary>
        /// A byte column, so values are limited to 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdRepairType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRepairType)]
        public byte RepairType  { get; set; }

        /// <summary>
        /// A plain bool, which defaults to false on a new DTOBasic.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column (SchemaDef.FdActionsBeforeRepair)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdActionsBeforeRepair)]
        public bool ActionsBeforeRepair  { get; set; }




		#endregion Row Data

		/// <summary>
		/// Makes a shallow copy, and since every property is a value type the copy shares nothing
		/// with the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Returns true only when GUID, RepairType and ActionsBeforeRepair all match; a null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID !=  second.GUID) return false;
			if (first.RepairType !=  second.RepairType) return false;
			if (first.ActionsBeforeRepair !=  second.ActionsBeforeRepair) return false;

			return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh InstanceTableQuery on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
