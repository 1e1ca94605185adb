/*
 * Maps one row of the PreventiveMaintenanceJobProcessEmailLog table. Each row holds a GUID key, a
 * process GUID, an address, a send time, a status byte and two error texts. DTOBasic's Reflection
 * and NPoco attributes bind to the names in SchemaDef, and SchemaName returns the same names for
 * query text. The Query class in this namespace passes DTOBasic and SchemaName to
 * InstanceTableQuery. Compare.IsMatch decides equality over all seven columns, and Copy produces
 * an independent duplicate.
 */
using System;
using Unique.Utilities;
using System.Xml.Serialization;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Newtonsoft.Json;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobProcessEmailLog
{
    /////////////////////////////////////////////////////////////////
    //都是1對1對應PreventiveMaintenanceJobProcessEmailLog table
    /////////////////////////////////////////////////////////////////

    //提供schema定義,自動判斷相關內容
    public class SchemaDef
    {
        public const string TableOrViewName = "PreventiveMaintenanceJobProcessEmailLog";

        public const string FdGUID = "GUID";
        public const string FdPreventiveMaintenanceJobProcessMainGUID = "PreventiveMaintenanceJobProcessMainGUID";
        public const string FdEmailAddress = "Email_Address";
        /// <summary>
        /// Bound to a System.DateTime property; the DTO keeps no time zone information beyond
        /// DateTime.Kind.
        /// </summary>
        public const string FdSendDateandTime = "Send_Date_and_Time";
        public const string FdEmailSendStatus = "Email_Send_Status";
        public const string FdErrorMessage = "Error_Message";
        public const string FdErrorDetail = "Error_Detail";
    }

    //提供schema+table名稱引用
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// Example: FnGUID(true) returns "PreventiveMaintenanceJobProcessEmailLog.GUID", and
        /// FnGUID() returns "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdGUID;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnPreventiveMaintenanceJobProcessMainGUID(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobProcessMainGUID;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnEmailAddress(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdEmailAddress;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnSendDateandTime(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdSendDateandTime;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnEmailSendStatus(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdEmailSendStatus;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnErrorMessage(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdErrorMessage;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnErrorDetail(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdErrorDetail;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
    }

    /// <summary>
    /// Both attribute families name the same table and key. With ExplicitColumns, NPoco maps only
    /// the seven properties marked with its Column attribute.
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

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobProcessMainGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobProcessMainGUID)]
        public System.Guid PreventiveMaintenanceJobProcessMainGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailAddress)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEmailAddress)]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Non-nullable DateTime: a new DTOBasic holds DateTime.MinValue here until the value is
        /// set or loaded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSendDateandTime)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSendDateandTime)]
        public System.DateTime SendDateandTime { get; set; }

        /// <summary>
        /// Stored as a Byte, so the status ranges from 0 to 255 and starts at 0 on a new DTOBasic.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailSendStatus)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEmailSendStatus)]
        public Byte EmailSendStatus { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdErrorMessage)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdErrorMessage)]
        public string ErrorMessage { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdErrorDetail)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdErrorDetail)]
        public string ErrorDetail { get; set; }



        //=====Db Column=====End

        public DTOBasic Copy()
        {
            // Shallow copy; the properties are Guid, DateTime, Byte or immutable string, so the
            // copy shares no mutable state with the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    } //end DTO class	

    /// <summary>
    /// PreventiveMaintenanceJobProcessEmailLog - PreventiveMaintenanceJobProcessEmailLog
    /// 新欄位要麻煩更新IsMatch, 不然會用不到新欄位來判斷而出錯
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing column, in declaration order. DateTime != compares
        /// ticks only, so two send times with equal ticks but different Kind count as equal.
        /// Strings compare ordinally, with null equal only to null. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.PreventiveMaintenanceJobProcessMainGUID != second.PreventiveMaintenanceJobProcessMainGUID) return false;
            else if (first.EmailAddress != second.EmailAddress) return false;
            else if (first.SendDateandTime != second.SendDateandTime) return false;
            else if (first.EmailSendStatus != second.EmailSendStatus) return false;
            else if (first.ErrorMessage != second.ErrorMessage) return false;
            else if (first.ErrorDetail != second.ErrorDetail) return false;
            else return true;
        }
    }
}
