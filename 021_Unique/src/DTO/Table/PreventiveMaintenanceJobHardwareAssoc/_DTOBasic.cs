/*
 * Maps one row of the PreventiveMaintenanceJobHardwareAssoc table: a GUID key, a job GUID and a
 * hardware GUID. SchemaDef supplies the names that DTOBasic's Reflection and NPoco attributes bind
 * to, and that SchemaName hands back as strings. The Query class in this namespace uses DTOBasic
 * and SchemaName as the type arguments of InstanceTableQuery. Compare.IsMatch checks two row
 * objects column by column.
 */
using System;
using Unique.Utilities;
using System.Xml.Serialization;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Newtonsoft.Json;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobHardwareAssoc
{
    /////////////////////////////////////////////////////////////////
    //都是1對1對應PreventiveMaintenanceJobHardwareAssoc table
    /////////////////////////////////////////////////////////////////

    //提供schema定義,自動判斷相關內容
    public class SchemaDef
    {
        public const string TableOrViewName = "PreventiveMaintenanceJobHardwareAssoc";

        public const string FdGUID = "GUID";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdHardwareGuid = "HardwareGuid";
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
        public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobGUID;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        /// <summary>
        /// Example: FnHardwareGuid(true) returns
        /// "PreventiveMaintenanceJobHardwareAssoc.HardwareGuid", and FnHardwareGuid() returns
        /// "HardwareGuid". The prefix is plain concatenation with a dot.
        /// </summary>
        public string FnHardwareGuid(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdHardwareGuid;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
    }

    /// <summary>
    /// Two attribute families map the same table and key. Under ExplicitColumns, NPoco reads and
    /// writes only properties with its Column attribute, so a new property needs both Column
    /// attributes to be seen by both paths.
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

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public System.Guid PreventiveMaintenanceJobGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdHardwareGuid)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareGuid)]
        public System.Guid HardwareGuid { get; set; }



        //=====Db Column=====End

        public DTOBasic Copy()
        {
            // Shallow copy; every property is a Guid, so the copy is fully independent of the
            // original.
            return (DTOBasic)this.MemberwiseClone();
        }
    } //end DTO class	

    /// <summary>
    /// PreventiveMaintenanceJobHardwareAssoc - PreventiveMaintenanceJobHardwareAssoc
    /// 新欄位要麻煩更新IsMatch, 不然會用不到新欄位來判斷而出錯
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns false at the first column that differs, checked in the order GUID,
        /// PreventiveMaintenanceJobGUID, HardwareGuid, and true only if all three are equal.
        /// Passing null for either argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.PreventiveMaintenanceJobGUID != second.PreventiveMaintenanceJobGUID) return false;
            else if (first.HardwareGuid != second.HardwareGuid) return false;
            else return true;
        }
    }
}
