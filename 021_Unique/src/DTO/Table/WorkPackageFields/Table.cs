/*
 * Maps one WorkPackageFields row onto DTOBasic and compares two such objects column by column.
 * DTOBasic carries two parallel attribute sets, the TableOrView/Column/PrimaryKey ones and the
 * Unique.Lib.NPoco ones, which name the same table, key and columns, so a rename must touch both.
 * Copy makes a shallow duplicate. Compare.IsMatch checks ten of the eleven mapped properties in
 * declaration order and stops at the first difference.
 */
using System;
using System.Linq;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.WorkPackageFields
{
    /// <summary>
    /// With ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a new
    /// property needs both Column attributes to be picked up by both mappings.
    /// </summary>
    [Serializable]
    [TableOrView("WorkPackageFields")]
    [Unique.Lib.NPoco.TableName("WorkPackageFields")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column("WorkOrderPackageGUID")]
        [Unique.Lib.NPoco.Column("WorkOrderPackageGUID")]
        public Guid WorkOrderPackageGUID { get; set; }
        [Column("Display_Name")]
        [Unique.Lib.NPoco.Column("Display_Name")]
        public string DisplayName { get; set; }
        [Column("Field_Name")]
        [Unique.Lib.NPoco.Column("Field_Name")]
        public string FieldName { get; set; }
        [Column("Custom_Field_Name")]
        [Unique.Lib.NPoco.Column("Custom_Field_Name")]
        public string CustomFieldName { get; set; }
        [Column("Value")]
        [Unique.Lib.NPoco.Column("Value")]
        public string Value { get; set; }
        [Column("ExtendedValue")]
        [Unique.Lib.NPoco.Column("ExtendedValue")]
        public string ExtendedValue { get; set; }
        /// <summary>
        /// This is a reference type: Copy shares the same array with the duplicate, and IsMatch
        /// does not compare it.
        /// </summary>
        [Column("EncryptedData")]
        [Unique.Lib.NPoco.Column("EncryptedData")]
        public byte[] EncryptedData { get; set; }
        /// <summary>
        /// Nullable. IsMatch counts two nulls as equal, and a null against any value as different.
        /// </summary>
        [Column("RelatedGUID")]
        [Unique.Lib.NPoco.Column("RelatedGUID")]
        public Guid? RelatedGUID { get; set; }
        [Column("DataType")]
        [Unique.Lib.NPoco.Column("DataType")]
        public string DataType { get; set; }
        [Column("WorkFlowCustomFieldGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowCustomFieldGUID")]
        public Guid? WorkFlowCustomFieldGUID { get; set; }

        /// <summary>
        /// MemberwiseClone copies values and references, so the Guids and strings of the duplicate
        /// stand on their own, but EncryptedData still points at the same byte array.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Class for comparing DTOBasic class
    /// Note: Before call IsMatch, need to make sure, values must be from the same type ie. Db to Db / App to App
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Bypasses Audit related columns (Record_History_Time_Stamp, Record_Created_Date, Record_Created_By, Record_Change_By) and Time Stamp
        /// Direct value comparison, doesn't support any data translation from one data type to another.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Neither argument may be null, because the first property access would throw. Each
            // check returns false at the first differing property, so a GUID mismatch is decided
            // before any other column is read.
            if (first.GUID != second.GUID)
                return false;
            if (first.WorkOrderPackageGUID != second.WorkOrderPackageGUID)
                return false;
            // String != compares by value and is case-sensitive: "Name" against "name" returns
            // false, and so does null against "".
            if (first.DisplayName != second.DisplayName)
                return false;
            if (first.FieldName != second.FieldName)
                return false;
            if (first.CustomFieldName != second.CustomFieldName)
                return false;
            if (first.Value != second.Value)
                return false;
            if (first.ExtendedValue != second.ExtendedValue)
                return false;
            if (first.RelatedGUID != second.RelatedGUID)
                return false;
            if (first.DataType != second.DataType)
                return false;
            if (first.WorkFlowCustomFieldGUID != second.WorkFlowCustomFieldGUID)
                return false;
            return true;
        }
    }
}
