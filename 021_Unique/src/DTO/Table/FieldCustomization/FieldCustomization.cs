/*
 * Describes the FieldCustomization table. Its rows are keyed by the pair Original_Field_Name and
 * Table_Name rather than by their GUID column, and they carry a mask, minimum and maximum lengths,
 * a data type, help text and several nullable flags. SchemaDef and SchemaName give the fifteen
 * column names, and DTOBasic maps one row, with VersionStamp declared as a row-version column.
 * Compare checks every value of two rows except VersionStamp, and Query hands out a new
 * InstanceTableQuery over DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.FieldCustomization
{
    #region Includes
		using System;
        using Unique.CoreBase.Root.DAOCore.DAODataCommand;
        using Unique.CoreBase.DTO;
		using DTOReflection = Unique.Utilities.DTO.Reflection;
        using Unique.Lib.NPoco;
    #endregion
    #region SQL statements
    #endregion
    public class SchemaDef
    {
        public const string TableOrViewName = "FieldCustomization";
        public const string FdGUID = "GUID";
        public const string FdOriginalFieldName = "Original_Field_Name";
        public const string FdTableName = "Table_Name";
        public const string FdCustomFieldName = "Custom_Field_Name";
        public const string FdMask = "Mask";
        public const string FdMinimumLength = "Minimum_Length";
        public const string FdMaximumLength = "Maximum_Length";
        public const string FdDataType = "Data_Type";
        public const string FdIsDropDown = "Is_Drop_Down";
        public const string FdIsCurrency = "Is_Currency";
        public const string FdRequiredByAdmin = "Required_By_Admin";
        public const string FdRequiredBySystem = "Required_By_System";
        public const string FdCustomFieldHelp = "Custom_Field_Help";
        public const string FdVisibleInSP = "Visible_In_SP";
        public const string FdVersionStamp = "VersionStamp";
    }

    public class SchemaName 
    {
        public string TableOrViewName()
        {
            return "FieldCustomization";
        }
        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"GUID"}" : "GUID";
        }
        public string FnOriginalFieldName(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Original_Field_Name"}" : "Original_Field_Name";
        }
        /// <summary>
        /// FnTableName returns the column Table_Name, not the name of this table; TableOrViewName
        /// gives the table name. For example, FnTableName(true) is FieldCustomization.Table_Name.
        /// </summary>
        public string FnTableName(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Table_Name"}" : "Table_Name";
        }
        public string FnCustomFieldName(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Custom_Field_Name"}" : "Custom_Field_Name";
        }
        public string FnMask(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Mask"}" : "Mask";
        }
        public string FnMinimumLength(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Minimum_Length"}" : "Minimum_Length";
        }
        public string FnMaximumLength(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Maximum_Length"}" : "Maximum_Length";
        }
        public string FnDataType(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Data_Type"}" : "Data_Type";
        }
        public string FnIsDropDown(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Is_Drop_Down"}" : "Is_Drop_Down";
        }
        public string FnIsCurrency(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Is_Currency"}" : "Is_Currency";
        }
        public string FnRequiredByAdmin(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Required_By_Admin"}" : "Required_By_Admin";
        }
        public string FnRequiredBySystem(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Required_By_System"}" : "Required_By_System";
        }
        public string FnCustomFieldHelp(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Custom_Field_Help"}" : "Custom_Field_Help";
        }
        public string FnVisibleInSP(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Visible_In_SP"}" : "Visible_In_SP";
        }
        public string FnVersionStamp(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"VersionStamp"}" : "VersionStamp";
        }
    }
    [Serializable]
    [DTOReflection.TableOrView(nameof(FieldCustomization))]
    [TableName(nameof(FieldCustomization))]
    [PrimaryKey("Original_Field_Name" + "," + "Table_Name")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Controls
            #region dgView Controls
            #endregion
        #endregion
        #region Primary Columns
        #endregion
        #region Foreign Columns
        #endregion
        #region DataBinding Columns
            #region dgView Links
            #endregion
        #endregion
        #region Custom Variables

        #endregion
        #region Database Fields
        /// <summary>
        /// Present to satisfy GUIDField. Because it sits outside the key, the mapper identifies a
        /// row by the name pair, not by this value.
        /// </summary>
        [DTOReflection.Column(nameof(GUID))]
        [Column(nameof(GUID))]
        public Guid GUID {get; set; }
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column("Original_Field_Name")]
        [Column("Original_Field_Name")]
        public string OriginalFieldName {get; set; }
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column("Table_Name")]
        [Column("Table_Name")]
        public string TableName {get; set; }
        [DTOReflection.Column("Custom_Field_Name")]
        [Column("Custom_Field_Name")]
        public string CustomFieldName {get; set; }
        [DTOReflection.Column(nameof(Mask))]
        [Column(nameof(Mask))]
        public string Mask {get; set; }
        /// <summary>
        /// A byte? holds only 0 through 255, or null when no value is stored. MaximumLength has the
        /// same range.
        /// </summary>
        [DTOReflection.Column("Minimum_Length")]
        [Column("Minimum_Length")]
        public byte? MinimumLength {get; set; }
        [DTOReflection.Column("Maximum_Length")]
        [Column("Maximum_Length")]
        public byte? MaximumLength {get; set; }
        [DTOReflection.Column("Data_Type")]
        [Column("Data_Type")]
        public string DataType {get; set; }
        /// <summary>
        /// The flag settings are nullable, so each has three states: true, false and null. IsMatch
        /// treats null as different from false.
        /// </summary>
        [DTOReflection.Column("Is_Drop_Down")]
        [Column("Is_Drop_Down")]
        public bool? IsDropDown {get; set; }
        [DTOReflection.Column("Is_Currency")]
        [Column("Is_Currency")]
        public bool? IsCurrency {get; set; }
        [DTOReflection.Column("Required_By_Admin")]
        [Column("Required_By_Admin")]
        public bool? RequiredByAdmin {get; set; }
        [DTOReflection.Column("Required_By_System")]
        [Column("Required_By_System")]
        public bool? RequiredBySystem {get; set; }
        [DTOReflection.Column("Custom_Field_Help")]
        [Column("Custom_Field_Help")]
        public string CustomFieldHelp {get; set; }
        [DTOReflection.Column("Visible_In_SP")]
        [Column("Visible_In_SP")]
        public bool? VisibleInSP {get; set; }
        /// <summary>
        /// Mapped through VersionColumn of type RowVersion instead of Column, and marked
        /// NotUpdateable for the reflection layer. IsMatch leaves it out, so two rows that differ
        /// only in VersionStamp still match.
        /// </summary>
        [DTOReflection.Column(nameof(VersionStamp))]
        [DTOReflection.NotUpdateable]
        [VersionColumn(nameof(VersionStamp), VersionColumnType.RowVersion)]
        public long VersionStamp {get; set; }
        #endregion
        #region Copy From Table
        /// <summary>
        /// Shallow copy: the string members share references with the original. Strings cannot be
        /// changed in place, so later edits to either object do not show up in the other.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare 
    {
        /// <summary>
        /// Compares every mapped value except VersionStamp and stops at the first difference.
        /// Strings compare by value and case-sensitively, so a null Mask differs from an empty
        /// Mask. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.OriginalFieldName != second.OriginalFieldName) return false;
            if (first.TableName != second.TableName) return false;
            if (first.CustomFieldName != second.CustomFieldName) return false;
            if (first.Mask != second.Mask) return false;
            // Both byte? values are widened to int? before comparing. Lifted equality treats null
            // as equal to null but unequal to any number, so null against 0 returns false.
            if ((int?)first.MinimumLength != (int?)second.MinimumLength) return false;
            if ((int?)first.MaximumLength != (int?)second.MaximumLength) return false;
            if (first.DataType != second.DataType) return false;
            // Lifted bool? comparison makes null != false true, so an unset flag and an explicit
            // false make the records differ.
            if (first.IsDropDown != second.IsDropDown) return false;
            if (first.IsCurrency != second.IsCurrency) return false;
            if (first.RequiredByAdmin != second.RequiredByAdmin) return false;
            if (first.RequiredBySystem != second.RequiredBySystem) return false;
            if (first.CustomFieldHelp != second.CustomFieldHelp) return false;
            if (first.VisibleInSP != second.VisibleInSP) return false;            
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on every call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
