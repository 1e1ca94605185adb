/*
 * Describes the CiscoDirectory table in three parallel forms: compile-time column-name constants,
 * methods that return the same names with an optional table prefix, and a row class whose
 * attributes map each property to a column for both the NPoco mapper and the project's reflection
 * helpers. The same literal column strings appear in all three places, so renaming a column means
 * changing every copy together. DTOBasic rows are keyed by the GUID column.
 */
using System;
using Unique;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPocoMap = Unique.Lib.NPoco;

namespace Unique.DTO.Table.CiscoDirectory
{
    /// <summary>
    /// Constants can be used as attribute arguments and switch labels; each value must stay
    /// identical to the matching string in SchemaName and in the Column attributes below.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CiscoDirectory";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdCUCMLineGUID = "CUCMLineGUID";
        public const string FdNumberPlanListingGuid = "NumberPlanListingGuid";
    }

    /// <summary>
    /// Each Fn method returns the bare column name, or, with includeTableName true, the name
    /// prefixed by the table and a dot, e.g. FnDirectoryNumber(true) gives
    /// "CiscoDirectory.Directory_Number"; names are not quoted or escaped.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "CiscoDirectory";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "CiscoDirectory." + name;
            }
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "CiscoDirectory." + name;
            }
            return name;
        }

        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string name = "Directory_Number";
            if (includeTableName)
            {
                name = "CiscoDirectory." + name;
            }
            return name;
        }

        public string FnCUCMLineGUID(bool includeTableName = false)
        {
            string name = "CUCMLineGUID";
            if (includeTableName)
            {
                name = "CiscoDirectory." + name;
            }
            return name;
        }

        public string FnNumberPlanListingGuid(bool includeTableName = false)
        {
            string name = "NumberPlanListingGuid";
            if (includeTableName)
            {
                name = "CiscoDirectory." + name;
            }
            return name;
        }
    }

    [Serializable]
    [TableOrView("CiscoDirectory")]
    [TableName("CiscoDirectory")]
    [NPocoMap.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :IDTOBase, GUIDField
    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column("GUID")]
        [NPocoMap.Column("GUID")]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column("SwitchGUID")]
        [NPocoMap.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// Property and column names differ here (DirectoryNumber vs Directory_Number, CucmLineGuid
        /// vs CUCMLineGUID), so the Column attributes are what carry the mapping.
        /// </summary>
        [DtoReflection.Column("Directory_Number")]
        [NPocoMap.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [DtoReflection.Column("CUCMLineGUID")]
        [NPocoMap.Column("CUCMLineGUID")]
        public Guid CucmLineGuid { get; set; }

        [DtoReflection.Column("NumberPlanListingGuid")]
        [NPocoMap.Column("NumberPlanListingGuid")]
        public System.Guid NumberPlanListingGuid { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone; every field is a Guid or a string, so setting a
        /// property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
