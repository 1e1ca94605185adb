/*
 * Maps one row of the OrganizationDescendantList view, a pair of organization GUIDs labelled
 * parent and child, for both the project's reflection mapper and NPoco. Both columns are nullable
 * Guids, and the class does not implement GUIDField, having no GUID column of its own.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.OrganizationDescendantList
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrganizationDescendantList")]
    [TableName("OrganizationDescendantList")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ParentOrganizationGUID")]
        [Column("ParentOrganizationGUID")]
        public Nullable<System.Guid> ParentOrganizationGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ChildOrganizationGUID")]
        [Column("ChildOrganizationGUID")]
        public Nullable<System.Guid> ChildOrganizationGUID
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
