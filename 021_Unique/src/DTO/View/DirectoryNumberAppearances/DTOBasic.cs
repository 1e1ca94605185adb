/*
 * Describes one row of the DirectoryNumberAppearances view as a serializable object. Each property
 * is bound to a column twice: once through the Unique.Utilities reflection attribute and once
 * through the NPoco attribute, and the two names on each property must agree. With
 * ExplicitColumns, NPoco maps only properties that carry a Column attribute. Copy uses
 * MemberwiseClone, a shallow copy; every property here is a value type or an immutable string, so
 * the copy shares no mutable state with the original. Query adds nothing to CommonQuery and only
 * fixes its type argument to this DTO.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.DirectoryNumberAppearances
{
    /// <summary>
    /// Describes the contents of the View:dbo.DirectoryNumberAppearances
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("DirectoryNumberAppearances")]
    [Unique.Lib.NPoco.TableName("DirectoryNumberAppearances")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {




        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }

        /// <summary>
        /// This is nullable, so a row with no switch reads as null, while SiteGUID and
        /// DirectoryLineGUID are plain Guid values that default to Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
        [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Primary_Number")]
        [Unique.Lib.NPoco.Column("Primary_Number")]
        public string PrimaryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Port")]
        [Unique.Lib.NPoco.Column("Port")]
        public string Port { get; set; }

        /// <summary>
        /// ButtonNumber and ButtonType are bytes, so each holds 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public byte ButtonNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Button_Type")]
        [Unique.Lib.NPoco.Column("Button_Type")]
        public byte ButtonType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        public System.Guid NumberPlanListingGUID { get; set; }

        /// <summary>
        /// This is three-state: true, false, or null when the column holds no value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Is_Primary_Appearance")]
        [Unique.Lib.NPoco.Column("Is_Primary_Appearance")]
        public bool? IsPrimaryAppearance { get; set; }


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
