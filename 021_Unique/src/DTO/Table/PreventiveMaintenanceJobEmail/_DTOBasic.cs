/*
 * Maps one row of the tblPreventiveMaintenanceJobEmail table to a C# object. SchemaDef holds the
 * table and column names as constants. DTOBasic's class and property attributes read those
 * constants, so every property is bound to its column for both the Unique.Utilities.DTO.Reflection
 * attributes and NPoco. SchemaName returns the same constants as strings for building query text,
 * with or without a table prefix. Copy gives a duplicate row object that can be changed without
 * touching the original.
 */
using System;
using Unique.Utilities;
using System.Xml.Serialization;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Newtonsoft.Json;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PreventiveMaintenanceJobEmail
{
    /////////////////////////////////////////////////////////////////
    //都是1對1對應PreventiveMaintenanceJobEmail table
    /////////////////////////////////////////////////////////////////

    //提供schema定義,自動判斷相關內容
    public class SchemaDef
    {
        /// <summary>
        /// Every attribute argument in this file points at these constants, and C# attribute
        /// arguments must be compile-time constants, which is why they are const. Changing a value
        /// here moves, in one edit, the table or column that both attribute families bind and the
        /// name SchemaName returns.
        /// </summary>
        public const string TableOrViewName = "tblPreventiveMaintenanceJobEmail";

        /// <summary>
        /// Named as the key twice: once by the class-level NPoco PrimaryKey attribute and once by
        /// the Reflection PrimaryKey attribute on the GUID property.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Bound to a System.Guid property, so the DTO cannot carry a null for this column; an
        /// unset value reads as Guid.Empty.
        /// </summary>
        public const string FdPreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID";
        public const string FdContactName = "Contact_Name";
        public const string FdEmailAddress = "Email_Address";
        public const string FdContactPrimaryNumber = "Contact_Primary_Number";
        public const string FdContactAlternateNumber = "Contact_Alternate_Number";
        /// <summary>
        /// The five Misc constants all bind to string properties that differ only by their suffix,
        /// 1 to 5.
        /// </summary>
        public const string FdPreventiveMaintenanceJobEmailMisc1 = "Preventive_Maintenance_Job_Email_Misc_1";
        public const string FdPreventiveMaintenanceJobEmailMisc2 = "Preventive_Maintenance_Job_Email_Misc_2";
        public const string FdPreventiveMaintenanceJobEmailMisc3 = "Preventive_Maintenance_Job_Email_Misc_3";
        public const string FdPreventiveMaintenanceJobEmailMisc4 = "Preventive_Maintenance_Job_Email_Misc_4";
        public const string FdPreventiveMaintenanceJobEmailMisc5 = "Preventive_Maintenance_Job_Email_Misc_5";
    }

    //提供schema+table名稱引用
    public class SchemaName
    {
        /// <summary>
        /// Reads only constants, so every SchemaName instance returns the same strings and needs no
        /// setup before use.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// With includeTableName true, the table name and a dot are put in front, e.g.
        /// "tblPreventiveMaintenanceJobEmail.GUID". No brackets or quoting are added.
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
        /// <summary>
        /// Follows the FnGUID pattern. FnPreventiveMaintenanceJobMainGUID() returns
        /// "PreventiveMaintenanceJobMainGUID", and passing true returns
        /// "tblPreventiveMaintenanceJobEmail.PreventiveMaintenanceJobMainGUID". Column names with
        /// underscores, such as Contact_Name, come back exactly as written.
        /// </summary>
        public string FnPreventiveMaintenanceJobMainGUID(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobMainGUID;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnContactName(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdContactName;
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
        public string FnContactPrimaryNumber(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdContactPrimaryNumber;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnContactAlternateNumber(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdContactAlternateNumber;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        /// <summary>
        /// Each Misc method differs only in the constant it reads. A new column needs a constant in
        /// SchemaDef and a matching method here, or callers building query text have no name to use
        /// for it.
        /// </summary>
        public string FnPreventiveMaintenanceJobEmailMisc1(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobEmailMisc1;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnPreventiveMaintenanceJobEmailMisc2(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobEmailMisc2;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnPreventiveMaintenanceJobEmailMisc3(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobEmailMisc3;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnPreventiveMaintenanceJobEmailMisc4(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobEmailMisc4;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
        public string FnPreventiveMaintenanceJobEmailMisc5(bool includeTableName = false)
        {
            string retVal = SchemaDef.FdPreventiveMaintenanceJobEmailMisc5;
            if (includeTableName)
            {
                retVal = SchemaDef.TableOrViewName + "." + retVal;
            }
            return retVal;
        }
    }

    /// <summary>
    /// Two attribute families describe the same mapping. TableOrView and the Reflection
    /// PrimaryKey/Column attributes serve Unique.Utilities.DTO.Reflection, while TableName,
    /// PrimaryKey and Column serve NPoco. Under ExplicitColumns, NPoco skips any property without
    /// the NPoco Column attribute, so a new column property needs both Column attributes.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]

    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]  //增加此Attribute, NPoco就會完全只使用DTO中有指定代表DB Column Attribute的Propertity/Field來運作, 這樣保護性比較高
    public class DTOBasic : IDTOBase, GUIDField //此為直接對應table的DTO, 所有欄位都定義
    {
        /// <summary>
        /// The key property carries all three attributes. Being a non-nullable Guid, it starts as
        /// Guid.Empty on a new DTOBasic until a caller assigns it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobMainGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobMainGUID)]
        public System.Guid PreventiveMaintenanceJobMainGUID { get; set; }

        /// <summary>
        /// String properties start as null on a new DTOBasic. Null and an empty string are distinct
        /// values for them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdContactName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdContactName)]
        public string ContactName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailAddress)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEmailAddress)]
        public string EmailAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdContactPrimaryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdContactPrimaryNumber)]
        public string ContactPrimaryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdContactAlternateNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdContactAlternateNumber)]
        public string ContactAlternateNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc1)]
        public string PreventiveMaintenanceJobEmailMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc2)]
        public string PreventiveMaintenanceJobEmailMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc3)]
        public string PreventiveMaintenanceJobEmailMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc4)]
        public string PreventiveMaintenanceJobEmailMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobEmailMisc5)]
        public string PreventiveMaintenanceJobEmailMisc5 { get; set; }



        //=====Db Column=====End

        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. Every property is a Guid or an immutable
            // string, so setting a property on the copy never changes the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    } //end DTO class	
}
