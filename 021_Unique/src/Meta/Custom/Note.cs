/*
 * Wraps a note for the shared BaseCustom record logic under the "Note" key. It sets the author and
 * date on new notes, loads the stored note before an edit and passes both to the base EditRecord,
 * and turns category GUIDs into category names when change details are built. NoteLibrary creates
 * it after preparing NoteInfo and then calls CreateRecord or EditRecord.
 */
using System.Web;
using Unique.Utilities;
using Unique.Lib.Model.Display;
using System;
using Unique.Meta.Custom;
using Unique.DTO.Table.Note;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using System.Reflection;
using Unique.Meta.DBSchema;
using Unique.Meta.Package.Data;
using Unique.Utilities.Common;
using Unique.DTO.Table.NoteCategory;
using NoteDTOBasic = Unique.DTO.Table.Note.DTOBasic;
using NoteCategoryDTOBasic = Unique.DTO.Table.NoteCategory.DTOBasic;

namespace Unique.Meta.Custom
{
    public class Note : Unique.Meta.Custom.BaseCustom<Note, NoteDTOBasic>
    {
        public NoteAndAttachments NoteInfo { get; set; }

        public Note(NoteAndAttachments noteInfo, UserPrivileges userPrivs)
            : base("Note", userPrivs)
        {
            this.NoteInfo = noteInfo;

            // Get the property set for each property in the note DTO
            _Props = typeof(NoteDTOBasic).GetProperties();
        }

        /// <summary>
        /// New notes get the current user as author and the local server time, DateTime.Now, as
        /// NoteDate.
        /// </summary>
        public override void FillNewRecordDefaults()
        {
            GetAuthor();

            NoteInfo.NoteDate = DateTime.Now;
        }

        /// <summary>
        /// The author is rewritten to the editing user. TrySingle loads the stored note by GUID,
        /// and that note is passed with the edited one to the base EditRecord.
        /// </summary>
        public override void EditRecord()
        {
            GetAuthor();
            NoteDTOBasic oldNote = DAODataCommand.CommonQuery<NoteDTOBasic>.TrySingle(NoteInfo.GUID);
            EditRecord(NoteInfo, oldNote, NoteInfo.GUID);
        }

        private void GetAuthor()
        {
            // Trim removes only outer spaces: with FirstName empty, LastName "X" and UserName
            // "x1", the string " X (x1)" becomes "X (x1)".
            NoteInfo.AuthorName = (_UserPrivs.FirstName + " " + _UserPrivs.LastName + " (" + _UserPrivs.UserName + ")").Trim();
        }

        /// <summary>
        /// CategoryGUID, matched case-insensitively, is shown as a category name. An empty new
        /// value gives a null new entry and leaves the old GUID string unresolved. Other properties
        /// pass through as their strings.
        /// </summary>
        public override ChangeDetailInfo SetDetailValues(PropertyInfo property, string propValue, string previousPropValue = null)
        {
            if ((string.Equals(property.Name, "CategoryGUID", StringComparison.OrdinalIgnoreCase)))
            {
                if (string.IsNullOrEmpty(propValue))
                {
                    //category
                    return new ChangeDetailInfo(null, previousPropValue);
                }
                else
                {
                    return this.GetDropdownValues(propValue, previousPropValue);
                }
            }
            else
            {
                return new ChangeDetailInfo(propValue, previousPropValue);
            }
        }
        /// <summary>
        /// Always looks up the new category name, and looks up the old one only when an old GUID
        /// exists. Returns both GUIDs with their names.
        /// </summary>
        private ChangeDetailInfo GetDropdownValues(string newGuidValue, string oldGuidValue = null)
        {
            string newCatName = this.GetCategoryName(newGuidValue);
            string oldCatName = null;

            if (!(string.IsNullOrEmpty(oldGuidValue)))
            {
                oldCatName = this.GetCategoryName(oldGuidValue);
            }
            return new ChangeDetailInfo(newGuidValue, newCatName, oldGuidValue, oldCatName);
        }

        private string GetCategoryName(string categoryGuid)
        {
            NoteCategoryDTOBasic category = DAODataCommand.CommonQuery<NoteCategoryDTOBasic>.TrySingle(GuidHelper.ObjectToGuid(categoryGuid));
            return category.CategoryName;
        }
    }
}
