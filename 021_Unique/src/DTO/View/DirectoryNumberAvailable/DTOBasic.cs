/*
 * Describes one row of the DirectoryNumberAvailable view as a serializable object. Each property
 * is bound to a column by matching reflection and NPoco attributes, and with ExplicitColumns,
 * NPoco maps only the attributed properties. Copy returns a shallow MemberwiseClone, which is
 * independent of the original because all six properties are value types, nullable value types or
 * strings. Query closes CommonQuery over this DTO without adding members.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.DirectoryNumberAvailable
{
    /// <summary>
    /// Describes the contents of the View:dbo.DirectoryNumberAvailable
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("DirectoryNumberAvailable")]
    [Unique.Lib.NPoco.TableName("DirectoryNumberAvailable")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {




        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        /// <summary>
        /// Number_Type is a non-nullable byte, so it runs from 0 to 255 and is 0 on a new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Number_Type")]
        [Unique.Lib.NPoco.Column("Number_Type")]
        public byte NumberType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }

        /// <summary>
        /// This is nullable and reads as null when the column holds no date; SwitchGUID above is
        /// nullable in the same way.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Date_Last_Deleted")]
        [Unique.Lib.NPoco.Column("Date_Last_Deleted")]
        public System.DateTime? DateLastDeleted { get; set; }


        /// <summary> Returns a new DTOBasic that has the same values in all fields as this one </summary>
        public DTOBasic Copy()
        {
            // Create a copy of this one.
            return (DTOBasic)this.MemberwiseClone();
        }

    }
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
