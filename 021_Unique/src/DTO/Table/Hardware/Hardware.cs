/*
 * Maps rows of the Hardware table to DTOBasic objects and supplies the column names used to write
 * SQL against it. DTOBasic holds one row, with two attribute sets naming the column behind each
 * property. SchemaDef repeats the names as constants, and SchemaName returns them through methods
 * that can prefix "Hardware.". Compare.IsMatch compares two rows field by field, and Query binds
 * the row type to the common query base, with GetHelper pairing it with SchemaName. The column
 * list is written out in all four places, so they must be kept in step by hand.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.Hardware
{
    #region DTO DEF
    /// <summary>
    /// The table name Hardware appears in TableOrViewAttribute and TableName here, and again in
    /// SchemaDef and SchemaName. The key column is named in the class-level PrimaryKey. All of
    /// these copies must agree, since nothing in this class compares them.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("Hardware")]
    [TableName("Hardware")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :IDTODeleteDTO,IDTOBase,GUIDField
    {
        
        /// <summary>
        /// GUID is the only non-nullable Guid in this row, and it is flagged as key in both
        /// attribute sets. Every other Guid column here is nullable, including SiteGUID, which
        /// General_Task_Main declares as non-nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")] 
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        /// <summary>
        /// Every property below names its column twice, once per mapping namespace. Each name must
        /// also match the matching Fd constant and Fn method, or the same column is addressed by
        /// different names in different places.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Identifier")] 
        [Unique.Lib.NPoco.Column("Hardware_Identifier")]
        public string HardwareIdentifier { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Purchase_Date")] 
        [Unique.Lib.NPoco.Column("Hardware_Purchase_Date")]
        public System.DateTime? HardwarePurchaseDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("HardwareTypeGUID")] 
        [Unique.Lib.NPoco.Column("HardwareTypeGUID")]
        public System.Guid? HardwareTypeGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")] 
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public System.Guid? VendorGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")] 
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
        
        /// <summary>
        /// SiteGUID, like GUID and OrganizationGUID, is also a column name in General_Task_Main.
        /// SQL that joins the two tables therefore needs the qualified form, FnSiteGUID(true),
        /// which gives "Hardware.SiteGUID". Without it, the unqualified name is ambiguous.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")] 
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Manufacturer")] 
        [Unique.Lib.NPoco.Column("Hardware_Manufacturer")]
        public string HardwareManufacturer { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Model_Number")] 
        [Unique.Lib.NPoco.Column("Hardware_Model_Number")]
        public string HardwareModelNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Model_Description")] 
        [Unique.Lib.NPoco.Column("Hardware_Model_Description")]
        public string HardwareModelDescription { get; set; }
        
        /// <summary>
        /// The user name, phone and email are held as plain strings. This class checks no format,
        /// so any text, null included, is stored and compared as it is.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hardware_User_Name")] 
        [Unique.Lib.NPoco.Column("Hardware_User_Name")]
        public string HardwareUserName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_User_Phone")] 
        [Unique.Lib.NPoco.Column("Hardware_User_Phone")]
        public string HardwareUserPhone { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_User_Email")] 
        [Unique.Lib.NPoco.Column("Hardware_User_Email")]
        public string HardwareUserEmail { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Memo")] 
        [Unique.Lib.NPoco.Column("Hardware_Memo")]
        public string HardwareMemo { get; set; }
        
        /// <summary>
        /// The three numbered dates are nullable DateTime values. In IsMatch they compare by ticks
        /// alone, so DateTimeKind does not affect the result.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Date_1")] 
        [Unique.Lib.NPoco.Column("Hardware_Date_1")]
        public System.DateTime? HardwareDate1 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Date_2")] 
        [Unique.Lib.NPoco.Column("Hardware_Date_2")]
        public System.DateTime? HardwareDate2 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Date_3")] 
        [Unique.Lib.NPoco.Column("Hardware_Date_3")]
        public System.DateTime? HardwareDate3 { get; set; }
        
        /// <summary>
        /// The five misc columns are free strings with no meaning given in this code. Their names
        /// are carried unchanged into SchemaDef and SchemaName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_1")] 
        [Unique.Lib.NPoco.Column("Hardware_Misc_1")]
        public string HardwareMisc1 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_2")] 
        [Unique.Lib.NPoco.Column("Hardware_Misc_2")]
        public string HardwareMisc2 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_3")] 
        [Unique.Lib.NPoco.Column("Hardware_Misc_3")]
        public string HardwareMisc3 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_4")] 
        [Unique.Lib.NPoco.Column("Hardware_Misc_4")]
        public string HardwareMisc4 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_5")] 
        [Unique.Lib.NPoco.Column("Hardware_Misc_5")]
        public string HardwareMisc5 { get; set; }
        /// <summary>
        /// 复制当前的对象
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // The shallow copy is enough because all properties are strings, Guids or nullable
            // value types. Changing a property on the copy never changes the original. A mutable
            // reference-type property added to this class would be shared by both objects.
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
        /// Because these values are const, each one is compiled into every caller. A change takes
        /// effect in dependent assemblies only after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "Hardware";
        public const string FdGUID = "GUID";
        public const string FdHardwareIdentifier = "Hardware_Identifier";
        public const string FdHardwarePurchaseDate = "Hardware_Purchase_Date";
        public const string FdHardwareTypeGUID = "HardwareTypeGUID";
        public const string FdVendorGUID = "VendorGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdHardwareManufacturer = "Hardware_Manufacturer";
        public const string FdHardwareModelNumber = "Hardware_Model_Number";
        public const string FdHardwareModelDescription = "Hardware_Model_Description";
        public const string FdHardwareUserName = "Hardware_User_Name";
        public const string FdHardwareUserPhone = "Hardware_User_Phone";
        public const string FdHardwareUserEmail = "Hardware_User_Email";
        public const string FdHardwareMemo = "Hardware_Memo";
        public const string FdHardwareDate1 = "Hardware_Date_1";
        public const string FdHardwareDate2 = "Hardware_Date_2";
        public const string FdHardwareDate3 = "Hardware_Date_3";
        public const string FdHardwareMisc1 = "Hardware_Misc_1";
        public const string FdHardwareMisc2 = "Hardware_Misc_2";
        public const string FdHardwareMisc3 = "Hardware_Misc_3";
        public const string FdHardwareMisc4 = "Hardware_Misc_4";
        public const string FdHardwareMisc5 = "Hardware_Misc_5";
    }
    /// <summary>
    /// 该类主要用于设置 Query中Helper的SchemaName, 这样该取Join查询
    /// 需要得到 某表名中的字段名 而不获得该字段对应的 类对象的属性即可以使用该类
    /// </summary>
    public class SchemaName  
    {
        /// <summary>
        /// This is the same text as SchemaDef.TableOrViewName, written as a separate literal, so a
        /// table rename must update both. The class keeps no state, so a single instance can be
        /// reused freely.
        /// </summary>
        public string TableOrViewName()
        {
            return 	"Hardware";
        }
        /// <summary>
        /// The prefix is joined with no alias or quoting. FnGUID(true) gives "Hardware.GUID", which
        /// a statement that aliases the table, as in FROM Hardware h, cannot use; such statements
        /// need the bare name qualified by the alias.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        /// <summary>
        /// Like the other Fn methods, this has one branch. FnHardwareIdentifier() returns
        /// "Hardware_Identifier", and FnHardwareIdentifier(true) returns
        /// "Hardware.Hardware_Identifier".
        /// </summary>
        public string FnHardwareIdentifier(bool includeTableName = false)
        {
            string name = "Hardware_Identifier";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwarePurchaseDate(bool includeTableName = false)
        {
            string name = "Hardware_Purchase_Date";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareTypeGUID(bool includeTableName = false)
        {
            string name = "HardwareTypeGUID";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnVendorGUID(bool includeTableName = false)
        {
            string name = "VendorGUID";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string name = "OrganizationGUID";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string name = "SiteGUID";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareManufacturer(bool includeTableName = false)
        {
            string name = "Hardware_Manufacturer";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareModelNumber(bool includeTableName = false)
        {
            string name = "Hardware_Model_Number";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareModelDescription(bool includeTableName = false)
        {
            string name = "Hardware_Model_Description";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareUserName(bool includeTableName = false)
        {
            string name = "Hardware_User_Name";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareUserPhone(bool includeTableName = false)
        {
            string name = "Hardware_User_Phone";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareUserEmail(bool includeTableName = false)
        {
            string name = "Hardware_User_Email";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareMemo(bool includeTableName = false)
        {
            string name = "Hardware_Memo";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareDate1(bool includeTableName = false)
        {
            string name = "Hardware_Date_1";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareDate2(bool includeTableName = false)
        {
            string name = "Hardware_Date_2";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareDate3(bool includeTableName = false)
        {
            string name = "Hardware_Date_3";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareMisc1(bool includeTableName = false)
        {
            string name = "Hardware_Misc_1";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareMisc2(bool includeTableName = false)
        {
            string name = "Hardware_Misc_2";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareMisc3(bool includeTableName = false)
        {
            string name = "Hardware_Misc_3";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        public string FnHardwareMisc4(bool includeTableName = false)
        {
            string name = "Hardware_Misc_4";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
        /// <summary>
        /// This is the last column method. Each Fn method here pairs with one Fd constant and one
        /// DTOBasic property, so a new column needs all three added by hand.
        /// </summary>
        public string FnHardwareMisc5(bool includeTableName = false)
        {
            string name = "Hardware_Misc_5";
            if (includeTableName)
            {
                name = "Hardware." + name;
            }
            return name;
        }
    }
    #endregion

    #region DTO COMPARE
    /// <summary>
    /// Gives value comparison for two Hardware rows, because DTOBasic defines no Equals of its own.
    /// It is useful, for example, to see whether a Copy() was changed.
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
            // Neither argument may be null, because reading first.GUID or second.GUID on a null
            // reference throws NullReferenceException. The checks follow property order and return
            // false at the first difference, skipping the rest.
            if (first.GUID != second.GUID)
            {
                return false;
            }
            // The string checks are ordinal and case-sensitive. "ABC" and "abc" differ, and null
            // matches only null, not an empty string.
            if (first.HardwareIdentifier != second.HardwareIdentifier)
            {
                return false;
            }
            if (first.HardwarePurchaseDate != second.HardwarePurchaseDate)
            {
                return false;
            }
            if (first.HardwareTypeGUID != second.HardwareTypeGUID)
            {
                return false;
            }
            if (first.VendorGUID != second.VendorGUID)
            {
                return false;
            }
            if (first.OrganizationGUID != second.OrganizationGUID)
            {
                return false;
            }
            // SiteGUID is Guid? in this class, so a null on both sides counts as a match, while a
            // null against any value returns false.
            if (first.SiteGUID != second.SiteGUID)
            {
                return false;
            }
            if (first.HardwareManufacturer != second.HardwareManufacturer)
            {
                return false;
            }
            if (first.HardwareModelNumber != second.HardwareModelNumber)
            {
                return false;
            }
            if (first.HardwareModelDescription != second.HardwareModelDescription)
            {
                return false;
            }
            if (first.HardwareUserName != second.HardwareUserName)
            {
                return false;
            }
            if (first.HardwareUserPhone != second.HardwareUserPhone)
            {
                return false;
            }
            if (first.HardwareUserEmail != second.HardwareUserEmail)
            {
                return false;
            }
            if (first.HardwareMemo != second.HardwareMemo)
            {
                return false;
            }
            if (first.HardwareDate1 != second.HardwareDate1)
            {
                return false;
            }
            if (first.HardwareDate2 != second.HardwareDate2)
            {
                return false;
            }
            if (first.HardwareDate3 != second.HardwareDate3)
            {
                return false;
            }
            if (first.HardwareMisc1 != second.HardwareMisc1)
            {
                return false;
            }
            if (first.HardwareMisc2 != second.HardwareMisc2)
            {
                return false;
            }
            if (first.HardwareMisc3 != second.HardwareMisc3)
            {
                return false;
            }
            if (first.HardwareMisc4 != second.HardwareMisc4)
            {
                return false;
            }
            if (first.HardwareMisc5 != second.HardwareMisc5)
            {
                return false;
            }
            // Returned only after all 22 properties compare equal. A property added to DTOBasic
            // without a matching check here would not affect the result.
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
            // A new helper is made on every call, so no state is shared between the instances it
            // returns. The type arguments bind this table's row type to its SchemaName.
            return new InstanceTableQuery<DTOBasic,SchemaName>();
        }
    }
    #endregion

}
