/*
 * Maps the GeneralTaskNoteList view to C# in three parallel forms. SchemaDef holds each column
 * name as a compile-time constant. SchemaName returns the same names from instance methods that
 * can prefix the view name for use in query text. DTOBasic is the row object whose attributes tell
 * NPoco and the project's own reflection layer which column each property reads and writes, and
 * Query binds the CommonQuery<DTOBasic> machinery to that row type. The types share no state and
 * agree only because each repeats the same string literals, so renaming or adding a column means
 * editing all of them.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using System.ComponentModel.DataAnnotations;
using NPoco = Unique.Lib.NPoco;
namespace Unique.DTO.View.GeneralTaskNoteList
{
    /// <summary>
    /// Schema定义
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Because this is a const, its value is compiled into every assembly that reads it;
        /// callers in other assemblies keep the old text after a change until they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "GeneralTaskNoteList";

        /// <summary>
        /// There is one constant per DTOBasic property, 27 in all, in the same order as the
        /// properties. Each value is the raw column name, not the C# property name:
        /// FdNoteDateandTime holds "Note_Date_and_Time", while the property is NoteDateandTime.
        /// </summary>
        public const string FdGUID="GUID";
        public const string FdTaskName="Task_Name";
        public const string FdSiteGUID="SiteGUID";
        public const string FdSite="Site";
        public const string FdNoteDateandTime="Note_Date_and_Time";
        public const string FdAuthor="Author";
        public const string FdNoteText="Note_Text";
        public const string FdNoteSubject="Note_Subject";
        public const string FdNoteCategory="Note_Category";
        public const string FdPriorityNumber="Priority_Number";
        public const string FdTaskSubject="Task_Subject";
        public const string FdOpenDate="Open_Date";
        public const string FdDueDate="Due_Date";
        public const string FdCloseDate="Close_Date";
        public const string FdGeneralTaskType="General_Task_Type";
        public const string FdGeneralTaskStatus="General_Task_Status";
        public const string FdEstimatedHoursToComplete="Estimated_Hours_To_Complete";
        public const string FdEstimatedDaysToComplete="Estimated_Days_To_Complete";
        public const string FdOrganizationName="Organization_Name";
        public const string FdGeneralTaskMisc1="General_Task_Misc_1";
        public const string FdGeneralTaskMisc2="General_Task_Misc_2";
        public const string FdGeneralTaskMisc3="General_Task_Misc_3";
        public const string FdGeneralTaskMisc4="General_Task_Misc_4";
        public const string FdGeneralTaskMisc5="General_Task_Misc_5";
        public const string FdTaskDescription="Task_Description";
        public const string FdVendorAwardDate="Vendor_Award_Date";
        public const string FdDeliveryDate="Delivery_Date";
    }

    /// <summary>
    /// 供Query使用的名称包装
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but as an instance method. The
        /// literal is repeated here rather than read from SchemaDef, so the two must be kept equal
        /// by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "GeneralTaskNoteList";
        }

        /// <summary>
        /// Every Fn method follows this pattern. With the default false, FnGUID() returns the bare
        /// column "GUID". With true it prefixes the view name and a dot, giving
        /// "GeneralTaskNoteList.GUID", which keeps the column unambiguous when a joined table has a
        /// column of the same name. No quoting or bracketing is added, so the text is used exactly
        /// as written.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";

            // Qualification is opt-in: a new string is built only on this branch, and otherwise
            // the literal is returned unchanged.
            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnTaskName(bool includeTableName = false)
        {
            string result = "Task_Name";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnSite(bool includeTableName = false)
        {
            string result = "Site";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        /// <summary>
        /// Returns "Note_Date_and_Time" or "GeneralTaskNoteList.Note_Date_and_Time". The
        /// underscores and the lower-case "and" must match the column exactly, as they do in
        /// SchemaDef.FdNoteDateandTime and in the DTOBasic attribute.
        /// </summary>
        public string FnNoteDateandTime(bool includeTableName = false)
        {
            string result = "Note_Date_and_Time";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnAuthor(bool includeTableName = false)
        {
            string result = "Author";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnNoteText(bool includeTableName = false)
        {
            string result = "Note_Text";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnNoteSubject(bool includeTableName = false)
        {
            string result = "Note_Subject";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnNoteCategory(bool includeTableName = false)
        {
            string result = "Note_Category";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnPriorityNumber(bool includeTableName = false)
        {
            string result = "Priority_Number";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnTaskSubject(bool includeTableName = false)
        {
            string result = "Task_Subject";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnOpenDate(bool includeTableName = false)
        {
            string result = "Open_Date";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnDueDate(bool includeTableName = false)
        {
            string result = "Due_Date";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnCloseDate(bool includeTableName = false)
        {
            string result = "Close_Date";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnGeneralTaskType(bool includeTableName = false)
        {
            string result = "General_Task_Type";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnGeneralTaskStatus(bool includeTableName = false)
        {
            string result = "General_Task_Status";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnEstimatedHoursToComplete(bool includeTableName = false)
        {
            string result = "Estimated_Hours_To_Complete";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnEstimatedDaysToComplete(bool includeTableName = false)
        {
            string result = "Estimated_Days_To_Complete";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnOrganizationName(bool includeTableName = false)
        {
            string result = "Organization_Name";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        /// <summary>
        /// The five Misc methods differ only in their trailing digit; for example,
        /// FnGeneralTaskMisc3(true) yields "GeneralTaskNoteList.General_Task_Misc_3".
        /// </summary>
        public string FnGeneralTaskMisc1(bool includeTableName = false)
        {
            string result = "General_Task_Misc_1";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnGeneralTaskMisc2(bool includeTableName = false)
        {
            string result = "General_Task_Misc_2";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnGeneralTaskMisc3(bool includeTableName = false)
        {
            string result = "General_Task_Misc_3";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnGeneralTaskMisc4(bool includeTableName = false)
        {
            string result = "General_Task_Misc_4";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnGeneralTaskMisc5(bool includeTableName = false)
        {
            string result = "General_Task_Misc_5";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnTaskDescription(bool includeTableName = false)
        {
            string result = "Task_Description";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        public string FnVendorAwardDate(bool includeTableName = false)
        {
            string result = "Vendor_Award_Date";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

        /// <summary>
        /// This is the last of the 27 name methods. A column added to the view needs a matching
        /// method here, a constant in SchemaDef and an attributed property in DTOBasic.
        /// </summary>
        public string FnDeliveryDate(bool includeTableName = false)
        {
            string result = "Delivery_Date";

            if(includeTableName)
            {
                result = "GeneralTaskNoteList"+"."+result;
            }

            return result;
        }

    }
	
	/// <summary>
	///  自动代码生成  DTO
	/// </summary>
	[System.Serializable]
	[TableOrView("GeneralTaskNoteList")]
    [NPoco.TableName("GeneralTaskNoteList"), NPoco.ExplicitColumns]
    public class DTOBasic:IDTOBase,GUIDField
    {



#region 成员定义  
#region 成员定义  
       /// <summary>
       /// ExplicitColumns on the class makes NPoco map only properties that carry a Column
       /// attribute, so a property without one is skipped by NPoco reads and writes. Each property
       /// names its column twice, once in NPoco.Column for the NPoco mapper and once in
       /// ColumnAttribute for the project's reflection layer, and the two must change together.
       /// </summary>
       [NPoco.Column("GUID")]
       [ColumnAttribute("GUID")]
       public System.Guid GUID   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Task_Name")]
       [ColumnAttribute("Task_Name")]
       public string TaskName   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// This is a plain Guid rather than Nullable&lt;Guid&gt;, unlike the date and number
       /// properties, so it always holds some Guid value and cannot represent null.
       /// </summary>
       [NPoco.Column("SiteGUID")]
       [ColumnAttribute("SiteGUID")]
       public System.Guid SiteGUID   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Site")]
       [ColumnAttribute("Site")]
       public string Site   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// As a Nullable&lt;DateTime&gt;, this holds null for a database NULL. Readers should check
       /// HasValue before reading .Value, because .Value throws InvalidOperationException when the
       /// value is empty.
       /// </summary>
       [NPoco.Column("Note_Date_and_Time")]
       [ColumnAttribute("Note_Date_and_Time")]
       public System.Nullable<System.DateTime> NoteDateandTime   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Author")]
       [ColumnAttribute("Author")]
       public string Author   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Note_Text")]
       [ColumnAttribute("Note_Text")]
       public string NoteText   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Note_Subject")]
       [ColumnAttribute("Note_Subject")]
       public string NoteSubject   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Note_Category")]
       [ColumnAttribute("Note_Category")]
       public string NoteCategory   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// As a Nullable&lt;int&gt;, a missing priority is null rather than 0. C# lifted comparisons
       /// such as PriorityNumber &gt; 2 evaluate to false when it is null, so a null priority drops
       /// out of both &gt; and &lt;= filters.
       /// </summary>
       [NPoco.Column("Priority_Number")]
       [ColumnAttribute("Priority_Number")]
       public System.Nullable<int> PriorityNumber   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Task_Subject")]
       [ColumnAttribute("Task_Subject")]
       public string TaskSubject   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Open_Date")]
       [ColumnAttribute("Open_Date")]
       public System.Nullable<System.DateTime> OpenDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Due_Date")]
       [ColumnAttribute("Due_Date")]
       public System.Nullable<System.DateTime> DueDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Close_Date")]
       [ColumnAttribute("Close_Date")]
       public System.Nullable<System.DateTime> CloseDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Type")]
       [ColumnAttribute("General_Task_Type")]
       public string GeneralTaskType   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Status")]
       [ColumnAttribute("General_Task_Status")]
       public string GeneralTaskStatus   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// EstimatedHoursToComplete and EstimatedDaysToComplete are independent nullable ints;
       /// nothing in this class converts one into the other or keeps them consistent.
       /// </summary>
       [NPoco.Column("Estimated_Hours_To_Complete")]
       [ColumnAttribute("Estimated_Hours_To_Complete")]
       public System.Nullable<int> EstimatedHoursToComplete   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Estimated_Days_To_Complete")]
       [ColumnAttribute("Estimated_Days_To_Complete")]
       public System.Nullable<int> EstimatedDaysToComplete   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Organization_Name")]
       [ColumnAttribute("Organization_Name")]
       public string OrganizationName   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_1")]
       [ColumnAttribute("General_Task_Misc_1")]
       public string GeneralTaskMisc1   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_2")]
       [ColumnAttribute("General_Task_Misc_2")]
       public string GeneralTaskMisc2   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_3")]
       [ColumnAttribute("General_Task_Misc_3")]
       public string GeneralTaskMisc3   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_4")]
       [ColumnAttribute("General_Task_Misc_4")]
       public string GeneralTaskMisc4   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_5")]
       [ColumnAttribute("General_Task_Misc_5")]
       public string GeneralTaskMisc5   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Task_Description")]
       [ColumnAttribute("Task_Description")]
       public string TaskDescription   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Vendor_Award_Date")]
       [ColumnAttribute("Vendor_Award_Date")]
       public System.Nullable<System.DateTime> VendorAwardDate   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// This is the last of the 27 mapped properties. Its column name matches
       /// SchemaDef.FdDeliveryDate and SchemaName.FnDeliveryDate only by repeating the same
       /// literal.
       /// </summary>
       [NPoco.Column("Delivery_Date")]
       [ColumnAttribute("Delivery_Date")]
       public System.Nullable<System.DateTime> DeliveryDate   {get;set;}
#endregion




#endregion




       /// <summary>
       /// MemberwiseClone makes a shallow copy. Every property here is either a string, which is
       /// immutable, or a value type (Guid, DateTime?, int?), so the copy can be edited without
       /// touching the original. A mutable reference-type property would be shared between both
       /// objects.
       /// </summary>
       public DTOBasic Copy()
       {
           return (DTOBasic)this.MemberwiseClone();
       }
    }

    /// <summary>
    /// Query adds no members; all of its query behaviour is inherited from
    /// CommonQuery&lt;DTOBasic&gt;, bound to the row type above. The GeneralTaskOrderList namespace
    /// also declares a Query and a DTOBasic, so code that uses both must qualify them by namespace.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
