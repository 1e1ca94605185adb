/*
 * Maps one row of the OrganizationSearch view, an organization with its parent's GUID, name and
 * level number, its own level name and number, code, abbreviation, sort position and inactive
 * flag, for both the project's reflection mapper and NPoco. ParentGUID, ParentLevelNumber and
 * SortPosition are nullable, so a row with no parent or sort value maps those to null, while GUID,
 * LevelNumber and Inactive are non-nullable value types.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.OrganizationSearch
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrganizationSearch")]
    [TableName("OrganizationSearch")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Column("GUID")]
        public System.Guid GUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ParentGUID")]
        [Column("ParentGUID")]
        public Nullable<System.Guid> ParentGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Parent_Name")]
        [Column("Parent_Name")]
        public string ParentName
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Level_Name")]
        [Column("Level_Name")]
        public string LevelName
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Code")]
        [Column("Code")]
        public string Code
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
        [Column("Organization_Name")]
        public string OrganizationName
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Abbreviation")]
        [Column("Abbreviation")]
        public string Abbreviation
        {
            get;
            set;
        }

        /// <summary>
        /// A byte, so the level is limited to 0 through 255; the parent's level uses the same
        /// underlying type.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Level_Number")]
        [Column("Level_Number")]
        public byte LevelNumber
        {
            get;
            set;
        }

        /// <summary>
        /// Nullable byte, matching the nullable ParentGUID, whereas LevelNumber is not nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Parent_Level_Number")]
        [Column("Parent_Level_Number")]
        public Nullable<byte> ParentLevelNumber
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Sort_Position")]
        [Column("Sort_Position")]
        public Nullable<int> SortPosition
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Inactive")]
        [Column("Inactive")]
        public bool Inactive
        {
            get;
            set;
        }

        /// <summary>
        /// Returns a shallow copy via MemberwiseClone; with only value types and strings as
        /// members, the clone shares nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
