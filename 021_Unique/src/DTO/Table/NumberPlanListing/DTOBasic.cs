/*
 * Maps the NumberPlanListing table, whose rows are keyed by a directory number within a number
 * plan rather than by their GUID column. SchemaName supplies bare or table-qualified column names,
 * and DTOBasic binds the columns through paired Reflection and NPoco attributes. Compare.IsMatch
 * compares two listings property by property, and Query.GetHelper creates an InstanceTableQuery
 * typed on DTOBasic and SchemaName.
 */
using System;
using Unique.DTO;
using Unique.Utilities;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.Linq.Expressions;
using System.Runtime.CompilerServices;

namespace Unique.DTO.Table.NumberPlanListing
{
    public class SchemaName
    {
        public string TableOrViewName() { return ("NumberPlanListing"); }

        /// <summary>
        /// Each Fn method returns the bare column name, or a table-qualified literal when
        /// includeTableName is true. For example, FnDateLastDeleted(true) returns
        /// "NumberPlanListing.Date_Last_Deleted".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName)
                fieldName = "NumberPlanListing.GUID";
            return fieldName;
        }
        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            string fieldName = "NumberPlanGUID";
            if (includeTableName)
                fieldName = "NumberPlanListing.NumberPlanGUID";
            return fieldName;
        }
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string fieldName = "Directory_Number";
            if (includeTableName)
                fieldName = "NumberPlanListing.Directory_Number";
            return fieldName;
        }
        public string FnNumberType(bool includeTableName = false)
        {
            string fieldName = "Number_Type";
            if (includeTableName)
                fieldName = "NumberPlanListing.Number_Type";
            return fieldName;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = "SwitchGUID";
            if (includeTableName)
                fieldName = "NumberPlanListing.SwitchGUID";
            return fieldName;
        }
        public string FnDateLastDeleted(bool includeTableName = false)
        {
            string fieldName = "Date_Last_Deleted";
            if (includeTableName)
                fieldName = "NumberPlanListing.Date_Last_Deleted";
            return fieldName;
        }
    }

    /// <summary>
    /// The NPoco key is one comma-separated string naming two columns, and the Reflection
    /// PrimaryKey attribute sits on both matching properties. GUID is mapped but is not part of the
    /// key, even though the class implements GUIDField.
    /// </summary>
    [Serializable()]
    [TableOrView("NumberPlanListing")]
    [TableName("NumberPlanListing")]
    [Unique.Lib.NPoco.PrimaryKey("Directory_Number,NumberPlanGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// NumberPlanGUID and DirectoryNumber together form the key, so changing either one points
        /// the object at a different row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Number_Type")]
        [Unique.Lib.NPoco.Column("Number_Type")]
        public byte NumberType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Nullable<System.Guid> SwitchGUID { get; set; }

        /// <summary>
        /// DateLastDeleted is nullable, so a listing can carry no deletion date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Date_Last_Deleted")]
        [Unique.Lib.NPoco.Column("Date_Last_Deleted")]
        public Nullable<System.DateTime> DateLastDeleted { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Compares all six properties in declaration order and returns false at the first
        /// difference. DateTime equality looks only at ticks and ignores Kind, so a UTC and a Local
        /// value with the same ticks count as equal. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.NumberPlanGUID != second.NumberPlanGUID) return false;
            if (first.DirectoryNumber != second.DirectoryNumber) return false;
            if (first.NumberType != second.NumberType) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.DateLastDeleted != second.DateLastDeleted) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on each call, typed on this file's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
