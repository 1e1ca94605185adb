/*
 * Maps a row of the OrganizationPath view, an organization's GUID, name and Organization_Get_Path
 * text, for both the project's reflection mapper and NPoco. Here GUID is a nullable Guid and
 * GUIDField is not implemented, unlike the other views in these files that have a GUID column and
 * type it as non-nullable.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.OrganizationPath
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrganizationPath")]
    [TableName("OrganizationPath")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Column("GUID")]
        public Nullable<System.Guid> GUID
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

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Get_Path")]
        [Column("Organization_Get_Path")]
        public string OrganizationGetPath
        {
            get;
            set;
        }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
