/*
 * Maps one row of NumberPlanRangeOverview to an object, carrying NPoco mapping attributes and a
 * second set from Unique.Utilities.DTO.Reflection that name the same columns. With ExplicitColumns
 * only properties marked by an NPoco Column attribute are mapped.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NumberPlanRangeOverview
{
    [Serializable]
    [TableOrView("NumberPlanRangeOverview")]
    [TableName("NumberPlanRangeOverview")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {        
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanGUID")]
        public Guid NumberPlanGUID { get; set; }
        /// <summary>
        /// Start_Number and End_Number are held as strings, so Compare checks them as text: "0100"
        /// and "100" differ.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Start_Number")]
        [Unique.Lib.NPoco.Column("Start_Number")]
        public string StartNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("End_Number")]
        [Unique.Lib.NPoco.Column("End_Number")]
        public string EndNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Number_Type")]
        [Unique.Lib.NPoco.Column("Number_Type")]
        public byte NumberType { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
        [Unique.Lib.NPoco.Column("Switch_Name")]
        public string SwitchName { get; set; }
        
        /// <summary>
        /// The shallow copy is independent because every property is a value type or an immutable
        /// string.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
