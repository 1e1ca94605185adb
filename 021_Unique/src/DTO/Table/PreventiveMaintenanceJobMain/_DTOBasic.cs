/*
 * Maps one row of the PreventiveMaintenanceJobMain table: a GUID key, a name, a type GUID, a
 * description and four boolean flags. DTOBasic's Reflection and NPoco attributes both bind to the
 * names in SchemaDef, and SchemaName returns those names as strings for query text. The Query
 * class in this namespace supplies DTOBasic and SchemaName to InstanceTableQuery. Compare.IsMatch
 * treats two row objects as matching only if all eight columns are equal, and Copy duplicates a
 * row object.
 */
using System;
using Unique.Utilities;
using System.Xml.Serialization;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Newtonsoft.Json;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobMain
{
    /////////////////////////////////////////////////////////////////
    //都是1對1對應PreventiveMaintenanceJobMain table
    /////////////////////////////////////////////////////////////////

    //提供schema定義,自動判斷相關內容
    public class SchemaDef
    {
        /// <summary>
        /// Attribute arguments and SchemaName both read these constants. Editing a value here
        /// changes the table or column used everywhere in this file, in one place.
        /// </summary>
        public const string TableOrViewName = "PreventiveMaintenanceJobMain";

        public const string FdGUID = "GUID";
        /// <summary>
        /// The descriptive column names use underscores, while the Guid-typed columns do not.
        /// SchemaName returns each exactly as written here.
        /// </summary>
        public const string FdPreventiveMaintenanceJobName = "Preventive_Maintenance_Job_Name";
        public const string FdPreventiveMaintenanceJobTypeGUID = "PreventiveMaintenanceJobTypeGUID";
        public const string FdPreventiveMaintenanceJobDescription = "Preventive_Maintenance_Job_Description";
        public const string FdStartOrderorTroubleForJob = "Start_Order_or_Trouble_For_Job";
        public const string FdSendEmailForJob = "Send_Email_For_Job";
        public const string FdShowNotificationForJob = "Show_Notification_For_Job";
        public const string FdWaitforOrdertoClose = "Wait_for_Order_to_Close";
    }

    //提供schema+table名稱引用
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        public string FnGUID(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdGUID;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        /// <summary>
        /// Example: FnPreventiveMaintenanceJobName(true) returns
        /// "PreventiveMaintenanceJobMain.Preventive_Maintenance_Job_Name". Without the argument it
        /// returns "Preventive_Maintenance_Job_Name".
        /// </summary>
        public string FnPreventiveMaintenanceJobName(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobName;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnPreventiveMaintenanceJobTypeGUID(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobTypeGUID;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnPreventiveMaintenanceJobDescription(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobDescription;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnStartOrderorTroubleForJob(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdStartOrderorTroubleForJob;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnSendEmailForJob(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdSendEmailForJob;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnShowNotificationForJob(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdShowNotificationForJob;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnWaitforOrdertoClose(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdWaitforOrdertoClose;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
    }

    /// <summary>
    /// Under ExplicitColumns, NPoco maps only the eight properties that carry its Column attribute.
    /// A new column property needs both that attribute and the Reflection Column attribute, and a
    /// matching line in Compare.IsMatch.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]

    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]  //增加此Attribute, NPoco就會完全只使用DTO中有指定代表DB Column Attribute的Propertity/Field來運作, 這樣保護性比較高
    public class DTOBasic : IDTOBase, GUIDField //此為直接對應table的DTO, 所有欄位都定義
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobName)]
        public string PreventiveMaintenanceJobName { get; set; }

        /// <summary>
        /// Non-nullable Guid: a new DTOBasic holds Guid.Empty here until the value is assigned or
        /// loaded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobTypeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobTypeGUID)]
        public System.Guid PreventiveMaintenanceJobTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobDescription)]
        public string PreventiveMaintenanceJobDescription { get; set; }

        /// <summary>
        /// The four flag columns are non-nullable bool. A new DTOBasic has all four set to false,
        /// and the DTO cannot represent a null flag.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStartOrderorTroubleForJob)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStartOrderorTroubleForJob)]
        public bool StartOrderorTroubleForJob { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSendEmailForJob)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSendEmailForJob)]
        public bool SendEmailForJob { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdShowNotificationForJob)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdShowNotificationForJob)]
        public bool ShowNotificationForJob { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWaitforOrdertoClose)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdWaitforOrdertoClose)]
        public bool WaitforOrdertoClose { get; set; }



        //=====Db Column=====End

        public DTOBasic Copy()
        {
            // Shallow copy. The properties are strings, Guids and bools, none of which can be
            // mutated in place, so the copy and the original change independently.
            return (DTOBasic)this.MemberwiseClone();
        }
    } //end DTO class	

    /// <summary>
    /// PreventiveMaintenanceJobMain - PreventiveMaintenanceJobMain
    /// 新欄位要麻煩更新IsMatch, 不然會用不到新欄位來判斷而出錯
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Compares the eight columns in declaration order and returns false at the first
        /// difference. The two string columns use string !=, which compares characters ordinally:
        /// two nulls are equal, but null and "" are not. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.PreventiveMaintenanceJobName != second.PreventiveMaintenanceJobName) return false;
            else if (first.PreventiveMaintenanceJobTypeGUID != second.PreventiveMaintenanceJobTypeGUID) return false;
            else if (first.PreventiveMaintenanceJobDescription != second.PreventiveMaintenanceJobDescription) return false;
            else if (first.StartOrderorTroubleForJob != second.StartOrderorTroubleForJob) return false;
            else if (first.SendEmailForJob != second.SendEmailForJob) return false;
            else if (first.ShowNotificationForJob != second.ShowNotificationForJob) return false;
            else if (first.WaitforOrdertoClose != second.WaitforOrdertoClose) return false;
            else return true;
        }
    }
}
