/*
 * Maps one SystemSettings row, keyed by GUID. It holds a setting name and a text value with a
 * category and description, plus an int data type and int minimum and maximum values. The NPoco
 * attributes drive the mapper, the reflection attributes describe the same columns to the DTO
 * layer, and Compare and SchemaName list the same eight columns.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettings
{
    [Serializable]
    [TableOrView("SystemSettings")]
    [TableName("SystemSettings"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")] public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Setting_Name")]
        [Unique.Lib.NPoco.Column("Setting_Name")] public string SettingName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Setting_Value")]
        [Unique.Lib.NPoco.Column("Setting_Value")] public string SettingValue { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Category")]
        [Unique.Lib.NPoco.Column("Category")] public string Category { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("System_Setting_Description")]
        [Unique.Lib.NPoco.Column("System_Setting_Description")] public string SystemSettingDescription { get; set; }

        /// <summary>
        /// DataType, MinNumberValue and MaxNumberValue are non-nullable ints that start at 0 on a
        /// new instance, so an unset value looks the same as a stored 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Data_Type")]
        [Unique.Lib.NPoco.Column("Data_Type")] public int DataType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Min_Number_Value")]
        [Unique.Lib.NPoco.Column("Min_Number_Value")] public int MinNumberValue { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Max_Number_Value")]
        [Unique.Lib.NPoco.Column("Max_Number_Value")] public int MaxNumberValue { get; set; }

        /// <summary>
        /// Shallow copy. Because all fields are Guid, int or immutable string, the copy shares
        /// nothing that can be changed.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
