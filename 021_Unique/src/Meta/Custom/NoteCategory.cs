/*
 * Wraps a note category DTO for the shared BaseCustom record handling under the "NoteCategory"
 * key. NoteLibrary creates one to call CreateRecord and uses the static DeleteRecord for deletes.
 */
using Unique.Framework.Security.Model;
using Unique.DTO.Table.NoteCategory;
using Unique.Meta.Custom;
using System.Reflection;
using Unique.Utilities;
using NoteCategoryDTOBasic = Unique.DTO.Table.NoteCategory.DTOBasic;

namespace Unique.Meta.Custom
{
    public class NoteCategory : Unique.Meta.Custom.BaseCustom<NoteCategory, NoteCategoryDTOBasic>
    {
        public NoteCategoryDTOBasic Category { get; set; }

        public NoteCategory(NoteCategoryDTOBasic category, UserPrivileges userPrivs)
            : base("NoteCategory", userPrivs)
        {
            this.Category = category;

            // Get the property set for each property in the note category DTO
            _Props = typeof(NoteCategoryDTOBasic).GetProperties();
        }
    }
}
