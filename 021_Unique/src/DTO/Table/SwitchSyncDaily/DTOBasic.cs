/*
 * Maps the SwitchSyncDaily table, keyed by GUID, to a row object. It has a request reference, a
 * one-byte DayOption and an optional NumberOfDays.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using Reflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchSyncDaily
{

    /// <summary>
    /// The table and column names are repeated here as string literals rather than constants. A
    /// rename must therefore change each TableName, PrimaryKey, Column and Reflection attribute by
    /// hand.
    /// </summary>
    [Reflection.TableOrView("SwitchSyncDaily")]
    [TableName("SwitchSyncDaily")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Reflection.PrimaryKey]
        [Column("GUID")]
        [Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Column("RequestMainGUID")]
        [Reflection.Column("RequestMainGUID")]
        public Guid RequestMainGUID { get; set; }

        [Column("DayOption")]
        [Reflection.Column("DayOption")]
        public Byte DayOption { get; set; }

        [Column("NumberOfDays")]
        [Reflection.Column("NumberOfDays")]
        public int? NumberOfDays { get; set; }

        /// <summary>
        /// Shallow copy; all fields are value types, so the copy is independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
