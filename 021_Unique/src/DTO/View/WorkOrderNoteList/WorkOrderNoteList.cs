/*
 * Describes the WorkOrderNoteList view in three ways. SchemaDef holds its column names as
 * constants, SchemaName returns them bare or prefixed with the view name, and DTOBasic is a row
 * object whose properties are tied to those same columns by attributes. Query is a CommonQuery
 * bound to DTOBasic and adds nothing of its own. The Fd constants and the Column attributes each
 * spell out every column name separately, so renaming a column means changing both places.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.WorkOrderNoteList
{
    /// <summary>
    /// Fourteen column names, one for each DTOBasic property below and in the same order.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must stay equal to the name in DTOBasic's TableOrView and TableName attributes, since
        /// both are written out separately.
        /// </summary>
        public const string TableOrViewName = "WorkOrderNoteList";

        public const string FdGUID = "GUID";
        public const string FdNoteDateandTime = "Note_Date_and_Time";
        public const string FdAuthor = "Author";
        public const string FdNoteText = "Note_Text";
        public const string FdNoteSubject = "Note_Subject";
        public const string FdNoteCategory = "Note_Category";
        public const string FdOrderNumber = "Order_Number";
        public const string FdOpenDate = "Open_Date";
        public const string FdDueDate = "Due_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdCurrentStatus = "Current_Status";
        public const string FdIsTroubleTicket = "IsTroubleTicket";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";


    }
    /// <summary>
    /// Stateless instance methods, each returning its column name, with "WorkOrderNoteList." in
    /// front when includeTableName is true.
    /// </summary>
    public class SchemaName  
    {
        public string TableOrViewName()
        {
            return WorkOrderNoteList.SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// FnGUID(true) yields "WorkOrderNoteList.GUID", which tells it apart from a joined table's
        /// own GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdGUID;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// FnNoteDateandTime(true) yields "WorkOrderNoteList.Note_Date_and_Time"; the default
        /// yields "Note_Date_and_Time".
        /// </summary>
        public string FnNoteDateandTime(bool includeTableName = false)
        {
            string field = SchemaDef.FdNoteDateandTime;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnAuthor(bool includeTableName = false)
        {
            string field = SchemaDef.FdAuthor;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnNoteText(bool includeTableName = false)
        {
            string field = SchemaDef.FdNoteText;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnNoteSubject(bool includeTableName = false)
        {
            string field = SchemaDef.FdNoteSubject;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnNoteCategory(bool includeTableName = false)
        {
            string field = SchemaDef.FdNoteCategory;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Order_Number", the same column name the WorkOrderMainWorkCenter view uses, so
        /// the prefix is what keeps the two apart in a join.
        /// </summary>
        public string FnOrderNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderNumber;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnOpenDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdOpenDate;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnDueDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdDueDate;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnCloseDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdCloseDate;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnCurrentStatus(bool includeTableName = false)
        {
            string field = SchemaDef.FdCurrentStatus;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnIsTroubleTicket(bool includeTableName = false)
        {
            string field = SchemaDef.FdIsTroubleTicket;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdSiteGUID;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// FnSite() gives "Site", and FnSite(true) gives "WorkOrderNoteList.Site".
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string field = SchemaDef.FdSite;
            if (includeTableName)
                field = WorkOrderNoteList.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
    }

    /// <summary>
    /// One row of the view. Each property carries a pair of Column attributes with the same column
    /// name, and the two must stay identical so both attribute readers map the same column.
    /// </summary>
    [Serializable]
    [TableOrView("WorkOrderNoteList")]
    [TableName("WorkOrderNoteList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }


        /// <summary>
        /// Declared as a plain DateTime, unlike the three Nullable date columns below, so a row is
        /// expected to carry a note time.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Note_Date_and_Time")]
        [Unique.Lib.NPoco.Column("Note_Date_and_Time")]
        public DateTime NoteDateandTime { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Author")]
        [Unique.Lib.NPoco.Column("Author")]
        public string Author { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Note_Text")]
        [Unique.Lib.NPoco.Column("Note_Text")]
        public string NoteText { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Note_Subject")]
        [Unique.Lib.NPoco.Column("Note_Subject")]
        public string NoteSubject { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Note_Category")]
        [Unique.Lib.NPoco.Column("Note_Category")]
        public string NoteCategory { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Order_Number")]
        [Unique.Lib.NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }


        /// <summary>
        /// Nullable&lt;DateTime&gt; allows a null value, so callers must check HasValue before
        /// reading Value; the same holds for DueDate and CloseDate.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public Nullable<DateTime> OpenDate { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public Nullable<DateTime> DueDate { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public Nullable<DateTime> CloseDate { get; set; }


        /// <summary>
        /// Held as a byte, so only values from 0 to 255 fit.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        [Unique.Lib.NPoco.Column("Current_Status")]
        public byte CurrentStatus { get; set; }


        /// <summary>
        /// Three-state: true, false or null, so a null must be handled apart from false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("IsTroubleTicket")]
        [Unique.Lib.NPoco.Column("IsTroubleTicket")]
        public Nullable<bool> IsTroubleTicket { get; set; }


        /// <summary>
        /// A non-nullable Guid, unlike the Nullable fields above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site { get; set; }


        /// <summary>
        /// Makes a shallow copy of the current Object.
        /// </summary>
        /// <returns>DTOBasic</returns>
        public DTOBasic Copy()
        {
            // Every property is a value type or a string, and strings cannot be changed in place,
            // so setting any property on the copy leaves the original untouched.
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// Has no members of its own; all its behaviour comes from CommonQuery with DTOBasic as the row
    /// type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }


}
