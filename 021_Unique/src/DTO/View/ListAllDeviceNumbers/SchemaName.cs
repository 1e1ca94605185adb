/*
 * Maps the ListAllDeviceNumbers view to C#. SchemaName gives out each column name, bare or with
 * "ListAllDeviceNumbers." in front, DTOBasic holds one row, and Query binds the shared query base
 * class to that row type. The same names also live in SchemaDef and in the Column attributes, so
 * all three must agree.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ListAllDeviceNumbers
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ListAllDeviceNumbers";
        }
        /// <summary>
        /// The methods hold no state and differ only in their literal. For example, FnFloor(true)
        /// returns "ListAllDeviceNumbers.Floor".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName)
            { fieldName = "ListAllDeviceNumbers." + fieldName; }
            return fieldName;
        }

        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string fieldName = "Directory_Number";
            if (includeTableName)
            { fieldName = "ListAllDeviceNumbers." + fieldName; }
            return fieldName;
        }

        public string FnPhoneType(bool includeTableName = false)
        {
            string fieldName = "Phone_Type";
            if (includeTableName)
            { fieldName = "ListAllDeviceNumbers." + fieldName; }
            return fieldName;
        }

        public string FnButtonNumber(bool includeTableName = false)
        {
            string fieldName = "Button_Number";
            if (includeTableName)
            { fieldName = "ListAllDeviceNumbers." + fieldName; }
            return fieldName;
        }

        public string FnBuildingName(bool includeTableName = false)
        {
            string fieldName = "Building_Name";
            if (includeTableName)
            { fieldName = "ListAllDeviceNumbers." + fieldName; }
            return fieldName;
        }

        public string FnFloor(bool includeTableName = false)
        {
            string fieldName = "Floor";
            if (includeTableName)
            { fieldName = "ListAllDeviceNumbers." + fieldName; }
            return fieldName;
        }

        public string FnRoom(bool includeTableName = false)
        {
            string fieldName = "Room";
            if (includeTableName)
            { fieldName = "ListAllDeviceNumbers." + fieldName; }
            return fieldName;
        }
    }
    /// <summary>
    /// Holds one row of the view. GUID is the only non-nullable property. Floor and Room are
    /// strings rather than numbers, so they sort and compare as text: "10" comes before "9".
    /// </summary>
    [Serializable]
    [TableOrView("ListAllDeviceNumbers")]
    [TableName("ListAllDeviceNumbers")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Type")]
        [Unique.Lib.NPoco.Column("Phone_Type")]
        public string PhoneType { get; set; }

        /// <summary>
        /// ButtonNumber here is an int?, unlike the byte in LineClassCodeFix. It can be null and
        /// can hold values above 255, so copying it into that byte needs an explicit cast.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public int? ButtonNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor")]
        [Unique.Lib.NPoco.Column("Floor")]
        public string Floor { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public string Room { get; set; }



        /// <summary>
        /// Makes a shallow copy. With only Guid, int? and string members, the copy shares nothing
        /// mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    /// <summary>
    /// Declares no members of its own; everything comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }



}
