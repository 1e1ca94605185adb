/*
 * Maps one row of the CiscoBlfDirectedCallPark table to a DTO and supplies the column names, a
 * comparison and a query helper for it. DTOBasic carries two parallel sets of mapping attributes,
 * one read by the DTOReflection utilities and one by NPoco, and both must name the same columns.
 * SchemaDef gives those names as constants and SchemaName returns them at run time with an
 * optional table prefix. Query.GetHelper pairs DTOBasic with SchemaName in an InstanceTableQuery,
 * and Compare.IsMatch checks two rows property by property.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

/* THIS IS GENERATED code - DO NOT UPDATE IT MANUALLY */

namespace Unique.DTO.Table.CiscoBlfDirectedCallPark {
    /// <summary>
    /// With NPoco's ExplicitColumns only properties that carry a Column attribute are read or
    /// written, so a property added without one is ignored by NPoco.
    /// </summary>
    [Serializable()]
    [DTOReflection.TableOrView("CiscoBlfDirectedCallPark")]
    [TableName("CiscoBlfDirectedCallPark")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :
        IDTOStandardButtonAssoc
    {
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column("GUID")]
        [Column("GUID")]
        public System.Guid GUID
        {
            get;
            set;
        }
        /// <summary>
        /// Non-nullable, so an association row always holds a button reference value and can never
        /// hold null.
        /// </summary>
        [DTOReflection.Column("StandardButtonGUID")]
        [Column("StandardButtonGUID")]
        public System.Guid StandardButtonGUID
        {
            get;
            set;
        }
        /// <summary>
        /// The Column strings, not the property names, decide the SQL column, so renaming a column
        /// means changing both attributes, the SchemaDef constant and the SchemaName literal
        /// together.
        /// </summary>
        [DTOReflection.Column("Directory_Number_Partition_Label")]
        [Column("Directory_Number_Partition_Label")]
        public string DirectoryNumberPartitionLabel
        {
            get;
            set;
        }
        [DTOReflection.Column("Label")]
        [Column("Label")]
        public string Label
        {
            get;
            set;
        }
        [DTOReflection.Column("ASCII_Label")]
        [Column("ASCII_Label")]
        public string ASCIILabel
        {
            get;
            set;
        }
        /// <summary>
        /// Byte? lets a NULL column load as null, which IsMatch treats as different from any
        /// number, including 0.
        /// </summary>
        [DTOReflection.Column("SwitchIndex")]
        [Column("SwitchIndex")]
        public Byte? SwitchIndex
        {
            get;
            set;
        }
        [DTOReflection.Column("Unassigned")]
        [Column("Unassigned")]
        public System.Boolean Unassigned
        {
            get;
            set;
        }
        /// <summary>
        /// MemberwiseClone makes a shallow copy; every property is a value type or an immutable
        /// string, so setting properties on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Constants can be used in attributes and switch labels, which the instance methods of
    /// SchemaName cannot.
    /// </summary>
    public class SchemaDef {
        public const string TableOrViewName = "CiscoBlfDirectedCallPark";
        /* use full name in the future */
        public const string FdGUID = "GUID";
        /* use full name in the future */
        public const string FdStandardButtonGUID = "StandardButtonGUID";
        /* use full name in the future */
        public const string FdDirectoryNumberPartitionLabel = "Directory_Number_Partition_Label";
        /* use full name in the future */
        public const string FdLabel = "Label";
        /* use full name in the future */
        public const string FdASCIILabel = "ASCII_Label";
        /* use full name in the future */
        public const string FdSwitchIndex = "SwitchIndex";
        /* use full name in the future */
        public const string FdUnassigned = "Unassigned";
    }

    public class SchemaName {
        public string TableOrViewName() {
            return "CiscoBlfDirectedCallPark";
        }

        /// <summary>
        /// Example: FnGUID() returns "GUID" and FnGUID(true) returns
        /// "CiscoBlfDirectedCallPark.GUID", with no quoting added.
        /// </summary>
        public string FnGUID(Boolean includeTableName=false) {
            var baseName = "GUID";
            if(includeTableName) {
                baseName = "CiscoBlfDirectedCallPark." + baseName;
            }
            return baseName;
        }
        public string FnStandardButtonGUID(Boolean includeTableName=false) {
            var baseName = "StandardButtonGUID";
            if(includeTableName) {
                baseName = "CiscoBlfDirectedCallPark." + baseName;
            }
            return baseName;
        }
        public string FnDirectoryNumberPartitionLabel(Boolean includeTableName=false) {
            var baseName = "Directory_Number_Partition_Label";
            if(includeTableName) {
                baseName = "CiscoBlfDirectedCallPark." + baseName;
            }
            return baseName;
        }
        public string FnLabel(Boolean includeTableName=false) {
            var baseName = "Label";
            if(includeTableName) {
                baseName = "CiscoBlfDirectedCallPark." + baseName;
            }
            return baseName;
        }
        public string FnASCIILabel(Boolean includeTableName=false) {
            var baseName = "ASCII_Label";
            if(includeTableName) {
                baseName = "CiscoBlfDirectedCallPark." + baseName;
            }
            return baseName;
        }
        public string FnSwitchIndex(Boolean includeTableName=false) {
            var baseName = "SwitchIndex";
            if(includeTableName) {
                baseName = "CiscoBlfDirectedCallPark." + baseName;
            }
            return baseName;
        }
        public string FnUnassigned(Boolean includeTableName=false) {
            var baseName = "Unassigned";
            if(includeTableName) {
                baseName = "CiscoBlfDirectedCallPark." + baseName;
            }
            return baseName;
        }
    }
    /// <summary>
    /// Compare 2 objects for equality
    /// </summary>
    public class Compare {
        /// <summary>
        /// Test equal
        /// </summary>
        /// <param name="first">first object</param>
        /// <param name="second">second object</param>
        /// <returns>true if equal</returns>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
            // The first mismatch returns false. Strings use ordinal, case-sensitive equality, so
            // null differs from an empty string, and a null first or second throws
            // NullReferenceException here.
            if(first.GUID != second.GUID) { return false; }
            if(first.StandardButtonGUID != second.StandardButtonGUID) { return false; }
            if(first.DirectoryNumberPartitionLabel != second.DirectoryNumberPartitionLabel) { return false; }
            if(first.Label != second.Label) { return false; }
            if(first.ASCIILabel != second.ASCIILabel) { return false; }
            if(first.SwitchIndex != second.SwitchIndex) { return false; }
            if(first.Unassigned != second.Unassigned) { return false; }
            return true;
        }
    }

    /// <summary>
    /// The new static GetHelper is chosen at compile time when called through Query and returns a
    /// fresh InstanceTableQuery for this DTO and SchemaName on each call.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic> {
    /// <summary>
    /// Helper to use and query table
    /// </summary>
    /// <returns>new InstanceTableQuery and helper</returns>
        public new static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}   // end of namespace
