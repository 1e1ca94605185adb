/*
 * Maps rows of the SystemDataChangeDetail table onto DTOBasic. Each row is keyed by a GUID and
 * holds one field's name and caption, its current and raw values, the values it had before an
 * update, and optional old and new GUIDs. Each column name is spelled out in four places: the
 * reflection Column attributes, the NPoco Column attributes, the SchemaDef constants and the
 * SchemaName methods. A renamed column therefore has to change in all four. Compare.IsMatch tests
 * two rows field by field, and Query.GetHelper builds a query helper typed on DTOBasic and
 * SchemaName, so query code can ask SchemaName for column names.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SystemDataChangeDetail
{
    /// <summary>
    /// The table is declared once for the reflection layer and once for NPoco, and the two names
    /// must agree. Under ExplicitColumns, NPoco maps only properties that carry a Column attribute,
    /// so a new property without one is neither read nor written.
    /// </summary>
    [TableOrView("SystemDataChangeDetail")]
    [TableName("SystemDataChangeDetail")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic:IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the only key column. It is marked both by this reflection PrimaryKey attribute
        /// and by the class-level NPoco PrimaryKey("GUID"), and both must name the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// This column is not part of any key here, so many detail rows may carry the same
        /// SystemDataChangeGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SystemDataChangeGUID")]
        [Unique.Lib.NPoco.Column("SystemDataChangeGUID")]
        public Guid SystemDataChangeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Field_Name")]
        [Unique.Lib.NPoco.Column("Field_Name")]
        public string FieldName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Caption")]
        [Unique.Lib.NPoco.Column("Caption")]
        public string Caption { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Value")]
        [Unique.Lib.NPoco.Column("Value")]
        public string Value { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Raw_Value")]
        [Unique.Lib.NPoco.Column("Raw_Value")]
        public string RawValue { get; set; }

        /// <summary>
        /// This column and the next hold the before-update counterparts of Value and RawValue.
        /// ToString shows this one but not the raw one.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Original_Value_Before_Update")]
        [Unique.Lib.NPoco.Column("Original_Value_Before_Update")]
        public string OriginalValueBeforeUpdate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Original_Raw_Value_Before_Update")]
        [Unique.Lib.NPoco.Column("Original_Raw_Value_Before_Update")]
        public string OriginalRawValueBeforeUpdate { get; set; }
        
        /// <summary>
        /// OldGUID and NewGUID are nullable, so a row may have neither. Compare treats two nulls as
        /// equal and a null against any GUID as different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OldGUID")]
        [Unique.Lib.NPoco.Column("OldGUID")]
        public Guid? OldGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("NewGUID")]
        [Unique.Lib.NPoco.Column("NewGUID")]
        public Guid? NewGUID { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a Guid, a Guid? or an immutable
        /// string, so setting a property on the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

        /// <summary>
        /// Example: Caption "Status", Value "Open", RawValue "1" and original "Closed" give
        /// "Field:Status, Value:Open, RawValue:1, Original:Closed". A null value prints as nothing.
        /// The caption is shown rather than FieldName.
        /// </summary>
        public override string ToString()
        {
            return $"Field:{this.Caption}, Value:{this.Value}, RawValue:{this.RawValue}, Original:{this.OriginalValueBeforeUpdate}";
        }


    }

    /// <summary>
    /// Standardizes all names across the dal path! Do not change the values or names!
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These are const, so every caller compiles the string into its own code. After a value
        /// changes here, code that uses it must be rebuilt before it sees the new value.
        /// </summary>
        public const string TableOrViewName = "SystemDataChangeDetail";  //can be table or view

        public const string FdGUID = "GUID";
        public const string FdSystemDataChangeGUID = "SystemDataChangeGUID";
        public const string FdFieldName = "Field_Name";
        public const string FdCaption = "Caption";
        public const string FdValue = "Value";
        public const string FdRawValue = "Raw_Value";
        public const string FdOriginalValueBeforeUpdate = "Original_Value_Before_Update";
        public const string FdOriginalRawValueBeforeUpdate = "Original_Raw_Value_Before_Update";
        public const string FdOldGUID = "OldGUID";
        public const string FdNewGUID = "NewGUID";
    }



    /// <summary>
    /// Returns the same names as SchemaDef, but through instance methods, and InstanceTableQuery
    /// receives SchemaName as a type argument. Each method adds the table name and a dot only when
    /// includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "SystemDataChangeDetail"; }
        /// <summary>
        /// Example: FnGUID() returns "GUID" and FnGUID(true) returns "SystemDataChangeDetail.GUID".
        /// No brackets or quotes are added around the name.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string ans = "GUID";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnSystemDataChangeGUID(bool includeTableName = false)
        {
            string ans = "SystemDataChangeGUID";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnFieldName(bool includeTableName = false)
        {
            string ans = "Field_Name";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnCaption(bool includeTableName = false)
        {
            string ans = "Caption";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnValue(bool includeTableName = false)
        {
            string ans = "Value";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnRawValue(bool includeTableName = false)
        {
            string ans = "Raw_Value";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnOriginalValueBeforeUpdate(bool includeTableName = false)
        {
            string ans = "Original_Value_Before_Update";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnOriginalRawValueBeforeUpdate(bool includeTableName = false)
        {
            string ans = "Original_Raw_Value_Before_Update";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnOldGUID(bool includeTableName = false)
        {
            string ans = "OldGUID";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
        public string FnNewGUID(bool includeTableName = false)
        {
            string ans = "NewGUID";
            if (includeTableName) ans = "SystemDataChangeDetail." + ans;
            return ans;
        }
    }


    public class Compare
    {
        /// <summary>
        /// Every mapped property is compared. Guids compare by value, and strings use C# ==, which
        /// is ordinal and case-sensitive and treats null as equal only to null. The method returns
        /// at the first difference, and a null first or second argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SystemDataChangeGUID != second.SystemDataChangeGUID) return false;
            if (first.FieldName != second.FieldName) return false;
            if (first.Caption != second.Caption) return false;
            if (first.Value != second.Value) return false;
            if (first.RawValue != second.RawValue) return false;
            if (first.OriginalValueBeforeUpdate != second.OriginalValueBeforeUpdate) return false;
            if (first.OriginalRawValueBeforeUpdate != second.OriginalRawValueBeforeUpdate) return false;
            if (first.OldGUID != second.OldGUID) return false;
            if (first.NewGUID != second.NewGUID) return false;
            return true;
        }

    }

    /// <summary>
    /// GetHelper builds a new InstanceTableQuery on every call rather than sharing one instance.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic> { public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); } }
}
