/*
 * Maps the BulkImportProjectStandardSetDefault table for data access. SchemaDef holds the table
 * and column names as constants, and SchemaName returns the same names from instance methods,
 * optionally qualified with the table name. DTOBasic is the row object: each property carries one
 * Column attribute read by the reflection utilities and one read by NPoco, with GUID as the key.
 * Compare.IsMatch checks two rows column by column, and Query.GetHelper pairs DTOBasic with
 * SchemaName in a new InstanceTableQuery. The same literal names appear in the constants, the
 * methods and the attributes, so renaming a column means changing every copy together.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportProjectStandardSetDefault
{
    /// <summary>
    /// Compile-time names for the table and its eleven columns; they must stay identical to the
    /// strings in SchemaName and in the DTOBasic attributes.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BulkImportProjectStandardSetDefault";
        
        public const string FdGUID = "GUID";
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdStandardSetMiscellaneous1 = "Standard_Set_Miscellaneous_1";
        public const string FdStandardSetMiscellaneous2 = "Standard_Set_Miscellaneous_2";
        public const string FdStandardSetMiscellaneous3 = "Standard_Set_Miscellaneous_3";
        public const string FdStandardSetMiscellaneous4 = "Standard_Set_Miscellaneous_4";
        public const string FdStandardSetMiscellaneous5 = "Standard_Set_Miscellaneous_5";
    }

    /// <summary>
    /// Returns the same names as SchemaDef from instance methods, and is passed as a type argument
    /// in Query.GetHelper; it has no fields, so every instance returns the same strings.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BulkImportProjectStandardSetDefault";
        }
        
        /// <summary>
        /// Every Fn method follows one pattern: it returns the bare column name, or, with
        /// includeTableName set, the table name, a dot and the column name. For example,
        /// FnGUID(true) gives "BulkImportProjectStandardSetDefault.GUID" and FnGUID() gives "GUID".
        /// No quotes or brackets are added around either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        public string FnBulkImportProjectGUID(bool includeTableName = false)
        {
            string fieldName = "BulkImportProjectGUID";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// SwitchGUID names a column that DTOBasic holds as a non-nullable Guid, unlike the
        /// nullable StandardSetTemplateGUID, SiteGUID and OrganizationGUID.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = "SwitchGUID";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        public string FnStandardSetTemplateGUID(bool includeTableName = false)
        {
            string fieldName = "StandardSetTemplateGUID";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = "SiteGUID";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fieldName = "OrganizationGUID";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns the database spelling Standard_Set_Miscellaneous_1 with underscores, not the
        /// property name StandardSetMiscellaneous1.
        /// </summary>
        public string FnStandardSetMiscellaneous1(bool includeTableName = false)
        {
            string fieldName = "Standard_Set_Miscellaneous_1";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        public string FnStandardSetMiscellaneous2(bool includeTableName = false)
        {
            string fieldName = "Standard_Set_Miscellaneous_2";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        public string FnStandardSetMiscellaneous3(bool includeTableName = false)
        {
            string fieldName = "Standard_Set_Miscellaneous_3";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        public string FnStandardSetMiscellaneous4(bool includeTableName = false)
        {
            string fieldName = "Standard_Set_Miscellaneous_4";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Last name method. A new column needs a method here, a constant in SchemaDef, a property
        /// with both Column attributes in DTOBasic and a check in Compare.IsMatch.
        /// </summary>
        public string FnStandardSetMiscellaneous5(bool includeTableName = false)
        {
            string fieldName = "Standard_Set_Miscellaneous_5";
            if (includeTableName)
            {
                fieldName = "BulkImportProjectStandardSetDefault" + "." + fieldName;
            }
            return fieldName;
        }
    }

    /// <summary>
    /// Row object for the table. The table name and key are declared twice: TableOrViewAttribute
    /// and the PrimaryKey on GUID serve the reflection utilities, and TableName and
    /// PrimaryKey("GUID") serve NPoco. ExplicitColumns limits NPoco to properties that carry its
    /// Column attribute, so a property without one is neither read nor written by it.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("BulkImportProjectStandardSetDefault")]
    [TableName("BulkImportProjectStandardSetDefault")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Key column; as a non-nullable Guid it is Guid.Empty on a newly built object until it is
        /// assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// BulkImportProjectGUID and SwitchGUID are non-nullable, so an unset value is Guid.Empty,
        /// never null. The three GUIDs after them are nullable and start as null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BulkImportProjectGUID")]
        [Unique.Lib.NPoco.Column("BulkImportProjectGUID")]
        public Guid BulkImportProjectGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateGUID")]
        [Unique.Lib.NPoco.Column("StandardSetTemplateGUID")]
        public Guid? StandardSetTemplateGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// The five miscellaneous columns are plain strings with no validation attribute, so null
        /// and empty strings are both accepted, and IsMatch treats them as different values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_1")]
        public string StandardSetMiscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_2")]
        public string StandardSetMiscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_3")]
        public string StandardSetMiscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_4")]
        public string StandardSetMiscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_5")]
        public string StandardSetMiscellaneous5 { get; set; }

        /// <summary>
        /// make a copy of an object with same values
        /// </summary>
        /// <returns>return a DTO object</returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. Every property is a Guid, a nullable Guid or
            // an immutable string, so assigning a property on the copy never changes the source.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Compares field values. DTOBasic does not override Equals, so Equals and == on two rows still
    /// compare references.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// determine whether properties of all columns of the specified instance are equal
        /// </summary>
        /// <param name="first">the first DTO of BulkImportProjectStandardSetDefault to compare</param>
        /// <param name="second">the second DTO of BulkImportProjectStandardSetDefault to compare</param>
        /// <returns>return true if properties of all columns of the specified DTO instances are equal</returns>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Both arguments must be non-null, since this first read dereferences them. Checks run
            // in column order and stop at the first difference, so rows with different keys return
            // false here.
            if (first.GUID != second.GUID)
                return false;

            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID)
                return false;

            if (first.SwitchGUID != second.SwitchGUID)
                return false;

            // Guid? comparison is lifted: two nulls are equal, and null differs from any value,
            // Guid.Empty included.
            if (first.StandardSetTemplateGUID != second.StandardSetTemplateGUID)
                return false;

            if (first.SiteGUID != second.SiteGUID)
                return false;

            if (first.OrganizationGUID != second.OrganizationGUID)
                return false;

            // String != compares ordinally and is case-sensitive, so "a" and "A" differ, and so do
            // null and "".
            if (first.StandardSetMiscellaneous1 != second.StandardSetMiscellaneous1)
                return false;

            if (first.StandardSetMiscellaneous2 != second.StandardSetMiscellaneous2)
                return false;

            if (first.StandardSetMiscellaneous3 != second.StandardSetMiscellaneous3)
                return false;

            if (first.StandardSetMiscellaneous4 != second.StandardSetMiscellaneous4)
                return false;

            if (first.StandardSetMiscellaneous5 != second.StandardSetMiscellaneous5)
                return false;

            // Reached only when all eleven columns matched.
            return true;
        }
    }

    /// <summary>
    /// Query from table or view
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on each call, with no state shared between calls, pairing the row
        /// type DTOBasic with SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
