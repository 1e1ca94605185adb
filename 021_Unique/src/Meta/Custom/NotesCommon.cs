//Common note functions used both in CaliWeb and MaintainListing

using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.Specialized;
using System.IO;
using System.Text;
using System.Xml;
using System.Web;
using System.Windows;
using System.Windows.Documents;
using System.Windows.Media;
using System.Windows.Markup;
using Unique.CollectionGuts;
using Unique.DTO.Table.Note;
using Unique.DTO.Table.FileAttachments;
using Unique.Utilities;
using Unique.Utilities.RichDocument;
using Unique.Utilities.RichDocument.XML;
using Unique.Utilities.Note;
using Unique.Meta.SQLBuilder;
using Unique.DTO.Model;
using Unique.Framework.Security.Model;
using Unique.DTO.Table.NoteCategory;
using Unique.Lib.Model.Display;
using Newtonsoft.Json;
using Unique.Lib.NPoco;
using Unique.Utilities.DatabaseColumnMapping;
using Unique.CoreBase.DTO;
using Unique.Utilities.Common;
using Unique.Meta.Common;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.Audit;
using System.Linq.Expressions;
using System.Xml.Serialization;
using HtmlAgilityPack;
using NoteDTOBasic = Unique.DTO.Table.Note.DTOBasic;
using FileAttachmentsDTOBasic = Unique.DTO.Table.FileAttachments.DTOBasic;
using NoteCategoryDTOBasic = Unique.DTO.Table.NoteCategory.DTOBasic;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.Meta.Custom
{
    /// <summary>
    /// Static operations on notes, note categories and file attachments, each called with the
    /// current user's UserPrivileges. Note HTML bodies are normalized here before Note saves them.
    /// </summary>
    public class NoteLibrary
    {
        /// <summary>
        /// Order matters here. NoteText is taken from the HTML as submitted, then NoteHTML is
        /// replaced by its common-format version before CreateRecord saves it. Only after the note
        /// is created are the posted files stored, each linked to noteInfo.GUID. The returned
        /// object is noteInfo itself, since Note keeps that same reference.
        /// </summary>
        public static NoteDTOBasic CreateNote(NoteAndAttachments noteInfo, UserPrivileges userPrivs)
        {
            GetRawTextFromHtml(noteInfo);

            Note note = new Note(noteInfo, userPrivs);

            noteInfo.NoteHTML = ConvertToCommonHtmlFormat(noteInfo.NoteHTML);

            note.CreateRecord(noteInfo);

            //upload the file attachments if needed
            AddFileAttachments(noteInfo, userPrivs);

            return note.NoteInfo;
        }

        /// <summary>
        /// Stores each posted file as an attachment of RelatedRecordGUID without creating a note.
        /// Each file is verified and saved in turn, and an empty collection does nothing.
        /// </summary>
        public static void UploadFiles(UploadFilesPack uploadFilesPack, UserPrivileges userPrivs)
        {
            for (int i = 0; i < uploadFilesPack.Files.Count; i++)
            {
                AddFileAttachment(uploadFilesPack.RelatedRecordGUID, uploadFilesPack.Files[i], userPrivs);
            }
        }

        /// <summary>
        /// HtmlAgilityPack's InnerText drops the tags and keeps the text, so "&lt;p&gt;Hi
        /// &lt;b&gt;there&lt;/b&gt;&lt;/p&gt;" gives "Hi there"; the result overwrites NoteText.
        /// </summary>
        private static void GetRawTextFromHtml(NoteAndAttachments noteInfo)
        {
            HtmlDocument doc = new HtmlDocument();
            doc.LoadHtml(noteInfo.NoteHTML);
            noteInfo.NoteText = doc.DocumentNode.InnerText;
        }

        /// <summary>
        /// This converts the note from the cross platform HTML format of WPF (XAML)
        /// to a common HTML format that can be used between WPF, QT, QML
        /// </summary>
        /// <param name="html"></param>
        /// <returns></returns>
        private static string ConvertToCommonHtmlFormat(string html)
        {
            // The note makes a round trip through XAML, so HtmlFromXamlConverter regenerates the
            // HTML before ParseHtml runs, whatever markup the client sent.
            String xaml = Unique.Utilities.HtmlToXamlConverter.ConvertHtmlToXaml(html, true);
            String strHTML = Unique.Utilities.HtmlFromXamlConverter.ConvertXamlToHtml(xaml, true);
            string commonHtml = ConvertToCommon.ParseHtml(strHTML);
            return commonHtml;
        }

        /// <summary>
        /// HTML is converted to XAML, loaded as a WPF FlowDocument, given Segoe UI at size 12 for
        /// the whole document, and then serialized by FlowDocumentToDocumentModelConverter.
        /// Creating a FlowDocument needs an STA thread, as any WPF element does.
        /// </summary>
        public static string ConvertHtmlToXml(string html)
        {
            string xaml = Unique.Utilities.HtmlToXamlConverter.ConvertHtmlToXaml(html, true);
            StringReader stringReader = new StringReader(xaml);
            XmlReader xmlReader = XmlReader.Create(stringReader);
            FlowDocument f = System.Windows.Markup.XamlReader.Load(xmlReader) as FlowDocument;

            f.FontFamily = new FontFamily("Segoe UI");
            f.FontSize = 12;

            FlowDocumentToDocumentModelConverter conv = new FlowDocumentToDocumentModelConverter();
            string xml = conv.ConvertToXML(f);
            return xml;
        }

        /// <summary>
        /// Reverse path of ConvertHtmlToXml: the XML is parsed into an IDocumentModel, rebuilt as a
        /// FlowDocument, saved as XAML with XamlWriter, and turned into HTML. The same STA
        /// requirement applies.
        /// </summary>
        public static string ConvertXmlToHtml(string xml)
        {
            XMLToDocument xmlToDoc = new XMLToDocument();
            IDocumentModel docModel = xmlToDoc.Convert(xml);

            DocumentModelToFlowDocumentConverter converter = new DocumentModelToFlowDocumentConverter();
            FlowDocument flowDoc = converter.Convert(docModel);

            string xaml = XamlWriter.Save(flowDoc);

            string html = HtmlFromXamlConverter.ConvertXamlToHtml(xaml, true);
            return html;
        }

        /// <summary>
        /// Adds every file posted with the note; an empty upload adds nothing.
        /// </summary>
        public static void AddFileAttachments(NoteAndAttachments noteInfo, UserPrivileges userPrivs)
        {
            for (int i = 0; i < noteInfo.Files.Count; i++)
            {
                AddFileAttachment(noteInfo, noteInfo.Files[i], userPrivs);
            }
        }

        /// <summary>
        /// Builds the attachment row for a note: a new GUID, RelatedRecordGUID from the note, the
        /// bytes compressed by TryCompress, and both sizes. DecompressFile later compares
        /// CompressedFileSize with OriginalFileSize to tell whether FileBinary is compressed.
        /// </summary>
        public static void AddFileAttachment(NoteAndAttachments note, HttpPostedFile file, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowAddFileAttachments();

            byte[] fileBytes = ConvertFileToByteArray(file);

            FileAttachmentsDTOBasic attachFile = new FileAttachmentsDTOBasic();

            attachFile.GUID = Guid.NewGuid();
            attachFile.RelatedRecordGUID = note.GUID;
            attachFile.FileName = file.FileName;
            attachFile.FileBinary = CompressionHelper.TryCompress(fileBytes);
            attachFile.CompressedFileSize = attachFile.FileBinary.Length;
            attachFile.OriginalFileSize = fileBytes.Length;

            AddFileAttachment(attachFile, userPrivs);
        }

        /// <summary>
        /// Same as the note overload, but links the file to any record GUID; UploadFiles uses it.
        /// </summary>
        public static void AddFileAttachment(Guid relatedRecordGUID, HttpPostedFile file, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowAddFileAttachments();

            byte[] fileBytes = ConvertFileToByteArray(file);

            FileAttachmentsDTOBasic attachFile = new FileAttachmentsDTOBasic();

            attachFile.GUID = Guid.NewGuid();
            attachFile.RelatedRecordGUID = relatedRecordGUID;
            attachFile.FileName = file.FileName;
            attachFile.FileBinary = CompressionHelper.TryCompress(fileBytes);
            attachFile.CompressedFileSize = attachFile.FileBinary.Length;
            attachFile.OriginalFileSize = fileBytes.Length;

            AddFileAttachment(attachFile, userPrivs);
        }

        /// <summary>
        /// The other two overloads end in this one. It verifies the privilege itself, so it can
        /// also be called directly with a prepared DTO.
        /// </summary>
        public static void AddFileAttachment(FileAttachmentsDTOBasic fileDTO, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowAddFileAttachments();

            // Only names containing a backslash go through GetFileNameFromFullPathAndFile; other
            // names, including those with forward slashes, are stored as given.
            if (fileDTO.FileName.Contains("\\"))
            {
                fileDTO.FileName = FileHelperFunctions.GetFileNameFromFullPathAndFile(fileDTO.FileName);
            }

            DTOStateWrapper<FileAttachmentsDTOBasic> fileSW = new DTOStateWrapper<FileAttachmentsDTOBasic>(fileDTO, true, false, true);
            fileSW.SaveWithHistory(userPrivs, true, false);
        }

        /// <summary>
        /// Reads ContentLength bytes from the upload stream. Disposing the BinaryReader also closes
        /// file.InputStream, so each posted file can be read here only once.
        /// </summary>
        public static byte[] ConvertFileToByteArray(HttpPostedFile file)
        {
            byte[] fileBytes = new byte[file.ContentLength];
            using (BinaryReader brdr = new BinaryReader(file.InputStream))
            {
                fileBytes = brdr.ReadBytes(file.ContentLength);
            }

            return fileBytes;
        }

        /// <summary>
        /// An attachment with an ExternalPath has no stored bytes to expand, so this throws. Equal
        /// sizes are taken to mean FileBinary holds the raw bytes: sizes of 500 and 500 return
        /// FileBinary unchanged, while 200 and 500 decompress it.
        /// </summary>
        public static byte[] DecompressFile(FileAttachmentsDTOBasic fileDTO)
        {
            if (!string.IsNullOrEmpty(fileDTO.ExternalPath))
            {
                throw new InvalidOperationException("This file is located in an external path.  Decompress is not valid in this context.");
            }

            if (fileDTO.CompressedFileSize == fileDTO.OriginalFileSize)
            {
                return fileDTO.FileBinary;
            }
            else
            {
                return CompressionHelper.Decompress(fileDTO.FileBinary);
            }
        }

        /// <summary>
        /// Throws ApplicationException when AllowOpenFileAttachments is false; otherwise loads the
        /// full attachment row by its GUID, file bytes included.
        /// </summary>
        public static FileAttachmentsDTOBasic FetchAttachmentToExport(Guid guid, UserPrivileges userPrivs)
        {
            if (!userPrivs.AllowOpenFileAttachments)
            {
                throw new ApplicationException("Your user privileges do not give you permission to open file attachments.  If you believe this to be in error, please contact your system administrator.");
            }

            FileAttachmentsDTOBasic fileDTO = DAODataCommand.CommonQuery<FileAttachmentsDTOBasic>.Single(guid);
            return fileDTO;
        }

        /// <summary>
        /// Checks VerifyAllowNoteUpdate first, then prepares the text and HTML as CreateNote does
        /// and saves the note. The attachments listed in FilesToDelete are removed before newly
        /// posted files are added.
        /// </summary>
        public static void EditNote(NoteAndAttachments noteInfo, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowNoteUpdate();

            GetRawTextFromHtml(noteInfo);

            noteInfo.NoteHTML = ConvertToCommonHtmlFormat(noteInfo.NoteHTML);

            Note note = new Note(noteInfo, userPrivs);
            note.EditRecord();

            //delete fileattachments to delete
            DeleteNoteAttachments(noteInfo.FilesToDelete, userPrivs);

            //upload the file attachments if any
            AddFileAttachments(noteInfo, userPrivs);
        }

        /// <summary>
        /// Attachments related to the note GUID are deleted first, then the Note record is deleted
        /// through BaseCustom's static DeleteRecord with the "Note" key.
        /// </summary>
        public static void DeleteNote(string recordGuid, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowNoteDelete();

            DeleteRelatedAttachments(recordGuid, userPrivs);

            BaseCustom<NoteCategory, NoteCategoryDTOBasic>.DeleteRecord("Note", GuidHelper.ObjectToGuid(recordGuid), userPrivs);
		}

		/// <summary>
		/// Checks the privilege, then deletes by GUID. Returns false when no row matched, such as
		/// for an unknown or already deleted GUID.
		/// </summary>
		public static bool DeleteAttachment(Guid fileGUID, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowDeleteFileAttachments();

            ICommandBuilder cb = DAOFactory.CreateCommandBuilder("DELETE FROM FileAttachments WHERE ");
            cb.AddSQLExpression("GUID", "=", fileGUID, System.Data.DbType.Guid);
            int recordsAffected = cb.Execute();

            return recordsAffected > 0;
        }

        /// <summary>
        /// Deletes each listed attachment. The per-item results are not collected, so an attachment
        /// that is already gone is passed over without notice.
        /// </summary>
        public static void DeleteNoteAttachments(List<AttachmentListItem> files, UserPrivileges userPrivs)
        {
            foreach (AttachmentListItem file in files)
            {
                DeleteAttachment(file.GUID, userPrivs);
            }
        }

        /// <summary>
        /// Users without AllowListNotes get an empty list, not an error. The LEFT JOIN keeps notes
        /// that have no category, whose CategoryName stays null, and results come newest first by
        /// NoteDate. Each note then gets its attachment list through one more query, and that list
        /// is empty when attachments may not be listed.
        /// </summary>
        public static List<NoteFields> FetchNotes(string relatedRecordGuid, UserPrivileges userPrivs)
        {
            if (!userPrivs.AllowListNotes)
                return new List<NoteFields>();

            Sql sql = Sql.Builder.Append(" SELECT Note.*, CategoryName FROM Note " +
                    " LEFT JOIN NoteCategory ON Note.CategoryGUID = NoteCategory.GUID " +
                    " WHERE RelatedRecordGUID = @0 ORDER BY NoteDate DESC ", relatedRecordGuid);

            List<NoteFields> notes = Unique.Utilities.DatabaseCalls.GenericFetch<NoteFields>(sql, false);

            foreach (NoteFields note in notes)
            {
                note.Files = FetchNoteAttachments(note.GUID, userPrivs);
            }
            return notes;
        }

        /// <summary>
        /// Deletes all attachments of a record inside a transaction. The privilege is checked only
        /// when rows were actually deleted, and the check comes before CommitTransaction, so a
        /// refusal throws before the commit; a record with no attachments needs no privilege. The
        /// string must parse as a GUID, or the Guid constructor throws.
        /// </summary>
        public static void DeleteRelatedAttachments(string relatedRecordGUID, UserPrivileges userPrivs)
        {
            using (IConnectionManager conn = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenAndBeginTransaction))
            {
                ICommandBuilder cb = conn.CreateCommandBuilder();
                cb.Append(" delete FileAttachments ");
                cb.Append(" from FileAttachments ");
                cb.Append(" where RelatedRecordGUID = @0 ", new Guid(relatedRecordGUID));
                int recordsAffected = cb.Execute();

                if (recordsAffected > 0)
                    userPrivs.VerifyAllowDeleteFileAttachments();

                conn.CommitTransaction();
            }
        }

        /// <summary>
        /// Returns list items for the record without file bytes, or an empty list when
        /// AllowListFileAttachments is false.
        /// </summary>
        public static List<AttachmentListItem> FetchNoteAttachments(Guid relatedRecordGUID, UserPrivileges userPrivs)
        {
            if (!userPrivs.AllowListFileAttachments)
            {
                return new List<AttachmentListItem>();
            }

            List<AttachmentListItem> attachments = DAODataCommand.CommonQuery<AttachmentListItem>.List(relatedRecordGUID, "RelatedRecordGUID");
            return attachments;
        }

        /// <summary>
        /// Renames a category by GUID after the manage-categories check. The SQL is built from
        /// three appended fragments and run on a new CairsSqlServerDB, and the number of updated
        /// rows is not returned.
        /// </summary>
        public static void UpdateNoteCategory(NoteCategoryDTOBasic noteCategory, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowManageCategories();

            Sql sql = Sql.Builder.Append("");
            CairsSqlServerDB db = new CairsSqlServerDB();

            sql.Append("update NoteCategory");
            sql.Append("set CategoryName = @0", noteCategory.CategoryName);
            sql.Append("where GUID = @0", noteCategory.GUID);
            db.Execute(sql);
        }

        /// <summary>
        /// Creates the category through NoteCategory.CreateRecord and returns that wrapper's
        /// Category, which is the same DTO that was passed in.
        /// </summary>
        public static NoteCategoryDTOBasic CreateNoteCategory(NoteCategoryDTOBasic noteCategory, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowManageCategories();

            NoteCategory nc = new NoteCategory(noteCategory, userPrivs);
            nc.CreateRecord(noteCategory);

            return nc.Category;
        }

        /// <summary>
        /// Deletes by GUID under the "NoteCategory" key; notes that point at the category are not
        /// changed here.
        /// </summary>
        public static void DeleteNoteCategory(string recordGuid, UserPrivileges userPrivs)
        {
            userPrivs.VerifyAllowManageCategories();

            NoteCategory.DeleteRecord("NoteCategory", GuidHelper.ObjectToGuid(recordGuid), userPrivs);
        }

        /// <summary>
        /// Lists the categories whose SchemaKey column equals the given key.
        /// </summary>
        public static List<NoteCategoryDTOBasic> FetchNoteCategories(string schemaKey)
        {
            List<NoteCategoryDTOBasic> categories = DAODataCommand.CommonQuery<NoteCategoryDTOBasic>.List(schemaKey, "SchemaKey");
            return categories;
        }

        /// <summary>
        /// Reassigns every attachment from one related record to another and returns the number of
        /// rows changed, which is 0 when the old record has none. Table and column names come from
        /// the FileAttachments SchemaName rather than literals.
        /// </summary>
        public static int MoveFileAttachments(Guid oldRelatedGuid, Guid newRelatedGuid)
        {
            Unique.DTO.Table.FileAttachments.SchemaName sn = new Unique.DTO.Table.FileAttachments.SchemaName();

            // build the string manually in case we are in listing context
            ICommandBuilder cb = DAOFactory.CreateCommandBuilder("UPDATE " + sn.TableOrViewName() + " ");
            cb.AddSetClause();
            cb.AddSQLExpression(sn.FnRelatedRecordGUID(false), "=", newRelatedGuid, System.Data.DbType.Guid);
            cb.AddWhereClause();
            cb.AddSQLExpression(sn.FnRelatedRecordGUID(false), "=", oldRelatedGuid, System.Data.DbType.Guid);
            return cb.Execute();
        }
    }

    public class NoteAndAttachments : NoteDTOBasic
    {
        /// <summary>
        /// Fills the note from a posted multipart form. Request.Unvalidated.Form is read so that
        /// the HTML body does not trip ASP.NET request validation. RelatedRecordGUID must parse, or
        /// the constructor throws. GUID is set only when the form sends one, as on edits, and an
        /// empty CategoryGUID field leaves CategoryGUID unset.
        /// </summary>
        public NoteAndAttachments(HttpRequest request)
        {
            NameValueCollection form = request.Unvalidated.Form;
            Files = request.Files;
            RelatedRecordGUID = new Guid(form.Get("RelatedRecordGUID"));
            Subject = form.Get("Subject");
            NoteHTML = form.Get("NoteHTML");
            // filesToDelete holds a JSON array of AttachmentListItem objects.
            FilesToDelete = Newtonsoft.Json.JsonConvert.DeserializeObject<List<AttachmentListItem>>(form.Get("filesToDelete"));

            if (form.Get("GUID") != null)
            {
                GUID = new Guid(form.Get("GUID"));
            }

            if (form.Get("CategoryGUID") != string.Empty)
            {
                CategoryGUID = new Guid(form.Get("CategoryGUID"));
            }
        }

        public HttpFileCollection Files { get; set; }
        public List<AttachmentListItem> FilesToDelete { get; set; }
    }

    public class UploadFilesPack
    {
        /// <summary>
        /// Reads only RelatedRecordGUID, which must parse, and the posted files, for attaching
        /// files without a note.
        /// </summary>
        public UploadFilesPack(HttpRequest request)
        {
            NameValueCollection form = request.Unvalidated.Form;
            RelatedRecordGUID = new Guid(form.Get("RelatedRecordGUID"));
            Files = request.Files;
        }

        public HttpFileCollection Files { get; set; }
        public Guid RelatedRecordGUID { get; set; }
    }

    /// <summary>
    /// Light view of a FileAttachments row for lists. It maps only the GUID, file name, original
    /// size and external path, and has no property for the stored bytes. Each column carries both
    /// DTOReflection attributes and NPoco attributes, so both mapping systems can read it.
    /// </summary>
    [Serializable]
    [DTOReflection.TableOrView("FileAttachments")]
    [TableName("FileAttachments")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class AttachmentListItem : IDTOBase, GUIDField
    {
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [DTOReflection.Column("File_Name")]
        [Column("File_Name")]
        public string FileName { get; set; }

        [DTOReflection.Column("Original_File_Size")]
        [Column("Original_File_Size")]
        public int OriginalFileSize { get; set; }

        [DTOReflection.Column("ExternalPath")]
        [Column("ExternalPath")]
        public string ExternalPath { get; set; }

        /// <summary>
        /// Shallow copy; every field is a value type or a string, so the copy shares nothing
        /// mutable.
        /// </summary>
        public AttachmentListItem Copy()
        {
            return (AttachmentListItem)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// A note row plus the CategoryName from the FetchNotes join; FetchNotes fills Files
    /// afterwards, and Files has no column attribute.
    /// </summary>
    [Serializable]
    public class NoteFields : NoteDTOBasic
    {
        [Column("CategoryName")]
        public string CategoryName { get; set; }
        public List<AttachmentListItem> Files { get; set; }
    }
}
