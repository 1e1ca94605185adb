/*
 * Maps rows of the General_Task_Main table to DTOBasic objects and supplies the names needed to
 * write SQL against that table. DTOBasic holds one row, and each property is tied to its column by
 * two attribute sets. SchemaDef exposes the same names as compile-time constants, and SchemaName
 * returns them from methods that can add the table prefix. Compare.IsMatch tests two rows property
 * by property. Query binds the row type to the shared query base class, and GetHelper pairs
 * DTOBasic with SchemaName for conditions that span several tables. Each column name is spelled
 * out separately in all four places, so a rename or a new column must be made in every one of
 * them.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.GeneralTaskMain
{
    #region DTO DEF
    /// <summary>
    /// One instance holds one row. The table name is written in both TableOrViewAttribute and
    /// TableName, and the key column is named in the class-level PrimaryKey. These strings have to
    /// agree with each other and with SchemaDef.TableOrViewName, SchemaName.TableOrViewName and
    /// SchemaDef.FdGUID, because no code here checks them against one another.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("General_Task_Main")]
    [TableName("General_Task_Main")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :IDTODeleteDTO,IDTOBase,GUIDField
    {
        
        /// <summary>
        /// This key column is marked in the reflection attribute set here and in the class-level
        /// attribute of the data library. Like SiteGUID, it is a plain Guid, so it always holds a
        /// value, while the other Guid properties below are nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")] 
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        /// <summary>
        /// Every property from here on repeats its column name in two attributes, one from each
        /// mapping namespace. Both strings must match each other and the matching Fd constant and
        /// Fn method further down. A mismatch in one place would not be reported by anything in
        /// this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Task_Name")] 
        [Unique.Lib.NPoco.Column("Task_Name")]
        public string TaskName { get; set; }
        
        /// <summary>
        /// SiteGUID is declared as a non-nullable Guid here, but the Hardware row declares its
        /// SiteGUID as Guid?. Code that copies the value from a Hardware row into this type has to
        /// decide what to do when that value is null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")] 
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Task_Subject")] 
        [Unique.Lib.NPoco.Column("Task_Subject")]
        public string TaskSubject { get; set; }
        
        /// <summary>
        /// The priority is nullable, so a row with no priority reads as null rather than 0. IsMatch
        /// treats null and 0 as different values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Priority_Number")] 
        [Unique.Lib.NPoco.Column("Priority_Number")]
        public int? PriorityNumber { get; set; }
        
        /// <summary>
        /// The open, due and close dates are nullable. IsMatch compares them with lifted DateTime
        /// equality, which looks only at ticks, so two values with equal ticks but different
        /// DateTimeKind still count as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")] 
        [Unique.Lib.NPoco.Column("Open_Date")]
        public System.DateTime? OpenDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Due_Date")] 
        [Unique.Lib.NPoco.Column("Due_Date")]
        public System.DateTime? DueDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Close_Date")] 
        [Unique.Lib.NPoco.Column("Close_Date")]
        public System.DateTime? CloseDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("TaskTypeGUID")] 
        [Unique.Lib.NPoco.Column("TaskTypeGUID")]
        public System.Guid? TaskTypeGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("TaskStatusGUID")] 
        [Unique.Lib.NPoco.Column("TaskStatusGUID")]
        public System.Guid? TaskStatusGUID { get; set; }
        
        /// <summary>
        /// Hours and days are stored as two separate nullable integers, and nothing here derives
        /// one from the other. For example, 48 hours and 2 days are simply two unrelated values,
        /// and either one can be null while the other is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Estimated_Hours_To_Complete")] 
        [Unique.Lib.NPoco.Column("Estimated_Hours_To_Complete")]
        public int? EstimatedHoursToComplete { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Estimated_Days_To_Complete")] 
        [Unique.Lib.NPoco.Column("Estimated_Days_To_Complete")]
        public int? EstimatedDaysToComplete { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")] 
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")] 
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID { get; set; }
        
        /// <summary>
        /// The five misc columns are plain strings with no meaning given in this code. Their names
        /// pass unchanged into the matching Fd constants and Fn methods.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_1")] 
        [Unique.Lib.NPoco.Column("General_Task_Misc_1")]
        public string GeneralTaskMisc1 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_2")] 
        [Unique.Lib.NPoco.Column("General_Task_Misc_2")]
        public string GeneralTaskMisc2 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_3")] 
        [Unique.Lib.NPoco.Column("General_Task_Misc_3")]
        public string GeneralTaskMisc3 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_4")] 
        [Unique.Lib.NPoco.Column("General_Task_Misc_4")]
        public string GeneralTaskMisc4 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_5")] 
        [Unique.Lib.NPoco.Column("General_Task_Misc_5")]
        public string GeneralTaskMisc5 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Task_Description")] 
        [Unique.Lib.NPoco.Column("Task_Description")]
        public string TaskDescription { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Award_Date")] 
        [Unique.Lib.NPoco.Column("Vendor_Award_Date")]
        public System.DateTime? VendorAwardDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Delivery_Date")] 
        [Unique.Lib.NPoco.Column("Delivery_Date")]
        public System.DateTime? DeliveryDate { get; set; }
        /// <summary>
        /// 复制当前的对象
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. That is enough for this class because every
            // property is a string, a Guid or a nullable value type. Strings are immutable and the
            // others are copied by value, so setting any property on the copy leaves the original
            // as it was. A mutable reference-type property added to this class would instead be
            // shared by both objects.
            return (DTOBasic)this.MemberwiseClone();
        }       
    }
    #endregion

    #region SCHEMA DEF
    /// <summary>
    /// 该类用于获取View or Table 及Feild 在Database中的名称，推荐 在SQL中使用 ，以防字段重名
    /// 不推荐 使用在 Schema Field 上，该功能可使用 SchemaName类 实现
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These values are const, so the compiler inlines them into every caller. If a value
        /// changes, assemblies that depend on it keep the old text until they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "General_Task_Main";
        public const string FdGUID = "GUID";
        public const string FdTaskName = "Task_Name";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdTaskSubject = "Task_Subject";
        public const string FdPriorityNumber = "Priority_Number";
        public const string FdOpenDate = "Open_Date";
        public const string FdDueDate = "Due_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdTaskTypeGUID = "TaskTypeGUID";
        public const string FdTaskStatusGUID = "TaskStatusGUID";
        public const string FdEstimatedHoursToComplete = "Estimated_Hours_To_Complete";
        public const string FdEstimatedDaysToComplete = "Estimated_Days_To_Complete";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdGeneralTaskMisc1 = "General_Task_Misc_1";
        public const string FdGeneralTaskMisc2 = "General_Task_Misc_2";
        public const string FdGeneralTaskMisc3 = "General_Task_Misc_3";
        public const string FdGeneralTaskMisc4 = "General_Task_Misc_4";
        public const string FdGeneralTaskMisc5 = "General_Task_Misc_5";
        public const string FdTaskDescription = "Task_Description";
        public const string FdVendorAwardDate = "Vendor_Award_Date";
        public const string FdDeliveryDate = "Delivery_Date";
    }
    /// <summary>
    /// 该类主要用于设置 Query中Helper的SchemaName, 这样该取Join查询
    /// 需要得到 某表名中的字段名 而不获得该字段对应的 类对象的属性即可以使用该类
    /// </summary>
    public class SchemaName  
    {
        /// <summary>
        /// This returns the same text as SchemaDef.TableOrViewName, but from a separate literal, so
        /// a table rename must change both. None of the methods in this class keep any state, so
        /// one instance can answer any number of calls.
        /// </summary>
        public string TableOrViewName()
        {
            return 	"General_Task_Main";
        }
        /// <summary>
        /// The table prefix is added as plain text with no quoting, so "GUID" becomes
        /// "General_Task_Main.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        /// <summary>
        /// This follows the same pattern as every Fn method here. FnTaskName() returns "Task_Name",
        /// and FnTaskName(true) returns "General_Task_Main.Task_Name". The default of false gives
        /// the bare column name.
        /// </summary>
        public string FnTaskName(bool includeTableName = false)
        {
            string name = "Task_Name";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string name = "SiteGUID";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnTaskSubject(bool includeTableName = false)
        {
            string name = "Task_Subject";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnPriorityNumber(bool includeTableName = false)
        {
            string name = "Priority_Number";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        /// <summary>
        /// The prefixed form names the table itself and not an alias. A statement that aliases
        /// General_Task_Main, as in FROM General_Task_Main t, has to qualify the column by the
        /// alias instead, so the bare form is needed there.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            string name = "Open_Date";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnDueDate(bool includeTableName = false)
        {
            string name = "Due_Date";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnCloseDate(bool includeTableName = false)
        {
            string name = "Close_Date";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnTaskTypeGUID(bool includeTableName = false)
        {
            string name = "TaskTypeGUID";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnTaskStatusGUID(bool includeTableName = false)
        {
            string name = "TaskStatusGUID";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnEstimatedHoursToComplete(bool includeTableName = false)
        {
            string name = "Estimated_Hours_To_Complete";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnEstimatedDaysToComplete(bool includeTableName = false)
        {
            string name = "Estimated_Days_To_Complete";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            // OrganizationGUID also exists in Hardware, so joins of the two tables need
            // includeTableName true: "General_Task_Main.OrganizationGUID".
            string name = "OrganizationGUID";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string name = "SubscriberGUID";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnGeneralTaskMisc1(bool includeTableName = false)
        {
            string name = "General_Task_Misc_1";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnGeneralTaskMisc2(bool includeTableName = false)
        {
            string name = "General_Task_Misc_2";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnGeneralTaskMisc3(bool includeTableName = false)
        {
            string name = "General_Task_Misc_3";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnGeneralTaskMisc4(bool includeTableName = false)
        {
            string name = "General_Task_Misc_4";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnGeneralTaskMisc5(bool includeTableName = false)
        {
            string name = "General_Task_Misc_5";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnTaskDescription(bool includeTableName = false)
        {
            string name = "Task_Description";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        public string FnVendorAwardDate(bool includeTableName = false)
        {
            string name = "Vendor_Award_Date";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
        /// <summary>
        /// This is the last of the column methods. Each Fn method pairs with one Fd constant in
        /// SchemaDef and one property in DTOBasic, so a new column needs all three written by hand.
        /// </summary>
        public string FnDeliveryDate(bool includeTableName = false)
        {
            string name = "Delivery_Date";
            if (includeTableName)
            {
                name = "General_Task_Main." + name;
            }
            return name;
        }
    }
    #endregion

    #region DTO COMPARE
    /// <summary>
    /// Compares two rows by value, since DTOBasic declares no Equals of its own. For example, it
    /// can tell whether a Copy() has been edited since it was taken.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// 比较 两个 DTOBasic EntityObject 是否匹配
        /// </summary>
        /// <param name="first"></param>
        ///  <param name="second"></param>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Both arguments must be non-null, because the first property access throws
            // NullReferenceException otherwise. The checks run in property order and stop at the
            // first difference, so rows with different GUIDs return false before any other field
            // is read.
            if (first.GUID != second.GUID)
            {
                return false;
            }
            // String != is an ordinal, case-sensitive comparison. "Task" and "task" differ, two
            // nulls are equal, and null differs from an empty string.
            if (first.TaskName != second.TaskName)
            {
                return false;
            }
            // Here SiteGUID is a plain Guid, so this is an ordinary value comparison. The nullable
            // Guid checks further down treat two nulls as equal and treat a null against any value
            // as different.
            if (first.SiteGUID != second.SiteGUID)
            {
                return false;
            }
            if (first.TaskSubject != second.TaskSubject)
            {
                return false;
            }
            // For nullable ints, 5 equals 5 and null equals null, but null against 0 returns false
            // from the method.
            if (first.PriorityNumber != second.PriorityNumber)
            {
                return false;
            }
            if (first.OpenDate != second.OpenDate)
            {
                return false;
            }
            if (first.DueDate != second.DueDate)
            {
                return false;
            }
            if (first.CloseDate != second.CloseDate)
            {
                return false;
            }
            if (first.TaskTypeGUID != second.TaskTypeGUID)
            {
                return false;
            }
            if (first.TaskStatusGUID != second.TaskStatusGUID)
            {
                return false;
            }
            if (first.EstimatedHoursToComplete != second.EstimatedHoursToComplete)
            {
                return false;
            }
            if (first.EstimatedDaysToComplete != second.EstimatedDaysToComplete)
            {
                return false;
            }
            if (first.OrganizationGUID != second.OrganizationGUID)
            {
                return false;
            }
            if (first.SubscriberGUID != second.SubscriberGUID)
            {
                return false;
            }
            if (first.GeneralTaskMisc1 != second.GeneralTaskMisc1)
            {
                return false;
            }
            if (first.GeneralTaskMisc2 != second.GeneralTaskMisc2)
            {
                return false;
            }
            if (first.GeneralTaskMisc3 != second.GeneralTaskMisc3)
            {
                return false;
            }
            if (first.GeneralTaskMisc4 != second.GeneralTaskMisc4)
            {
                return false;
            }
            if (first.GeneralTaskMisc5 != second.GeneralTaskMisc5)
            {
                return false;
            }
            if (first.TaskDescription != second.TaskDescription)
            {
                return false;
            }
            if (first.VendorAwardDate != second.VendorAwardDate)
            {
                return false;
            }
            if (first.DeliveryDate != second.DeliveryDate)
            {
                return false;
            }
            // Reached only when all 22 properties match. A property added to DTOBasic without its
            // own check here would be ignored by the comparison.
            return true;
        }
    }
    #endregion

    #region DAO QUERY
    /// <summary>
    /// 根据条件 在 Table 或 View 上 操作数据的类
    /// </summary>

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// 用于Join多表查询Where条件构造
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Every call creates a new helper, so conditions built on one returned instance are
            // not seen through another. The type arguments pair this row type with this table's
            // SchemaName.
            return new InstanceTableQuery<DTOBasic,SchemaName>();
        }
    }
    #endregion

}
