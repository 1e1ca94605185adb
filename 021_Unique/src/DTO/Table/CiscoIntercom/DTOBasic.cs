/*
 * Maps one row of the CiscoIntercom table to a DTO and supplies the column names, a field-by-field
 * comparison and a query helper for it. Each row is tied to a button through StandardButtonGUID.
 * DTOBasic's DTOReflection and NPoco attributes name the same columns, SchemaDef holds those names
 * as constants, and SchemaName returns them with an optional table prefix. Query.GetHelper pairs
 * DTOBasic with SchemaName in an InstanceTableQuery, and Compare.IsMatch reports whether two
 * loaded rows hold identical values.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

/* THIS IS GENERATED code - DO NOT UPDATE IT MANUALLY */

namespace Unique.DTO.Table.CiscoIntercom {
    /// <summary>
    /// Under ExplicitColumns, NPoco reads and writes only properties marked with Column. GUID is
    /// the key for both mapping layers.
    /// </summary>
    [Serializable()]
    [DTOReflection.TableOrView("CiscoIntercom")]
    [TableName("CiscoIntercom")]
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
        /// Non-nullable, so every intercom row holds a button reference value and can never hold
        /// null.
        /// </summary>
        [DTOReflection.Column("StandardButtonGUID")]
        [Column("StandardButtonGUID")]
        public System.Guid StandardButtonGUID
        {
            get;
            set;
        }
        /// <summary>
        /// Held as a string, so leading zeros and non-digit characters are kept as stored, and
        /// IsMatch compares the value as text, where "01" differs from "1".
        /// </summary>
        [DTOReflection.Column("Intercom_Number")]
        [Column("Intercom_Number")]
        public string IntercomNumber
        {
            get;
            set;
        }
        [DTOReflection.Column("Alerting_Name")]
        [Column("Alerting_Name")]
        public string AlertingName
        {
            get;
            set;
        }
        [DTOReflection.Column("ASCII_Alerting_Name")]
        [Column("ASCII_Alerting_Name")]
        public string ASCIIAlertingName
        {
            get;
            set;
        }
        [DTOReflection.Column("Description")]
        [Column("Description")]
        public string Description
        {
            get;
            set;
        }
        /// <summary>
        /// RoutePartition and CallingSearchSpace are text columns here, while PresenceGroupGuid
        /// below is a Guid?. IsMatch compares the text columns case-sensitively.
        /// </summary>
        [DTOReflection.Column("Route_Partition")]
        [Column("Route_Partition")]
        public string RoutePartition
        {
            get;
            set;
        }
        [DTOReflection.Column("Calling_Search_Space")]
        [Column("Calling_Search_Space")]
        public string CallingSearchSpace
        {
            get;
            set;
        }
        [DTOReflection.Column("PresenceGroupGuid")]
        [Column("PresenceGroupGuid")]
        public System.Guid? PresenceGroupGuid
        {
            get;
            set;
        }
        /// <summary>
        /// Byte? keeps NULL distinct from 0, and IsMatch treats null and 0 as different values.
        /// </summary>
        [DTOReflection.Column("Auto_Answer")]
        [Column("Auto_Answer")]
        public Byte? AutoAnswer
        {
            get;
            set;
        }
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
        /// MemberwiseClone makes a shallow copy. All properties are value types, nullable value
        /// types or immutable strings, so edits to the copy do not reach the original.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Each constant must equal the Column string on the matching DTOBasic property and the literal
    /// in the matching SchemaName method.
    /// </summary>
    public class SchemaDef {
        public const string TableOrViewName = "CiscoIntercom";
        /* use full name in the future */
        public const string FdGUID = "GUID";
        /* use full name in the future */
        public const string FdStandardButtonGUID = "StandardButtonGUID";
        /* use full name in the future */
        public const string FdIntercomNumber = "Intercom_Number";
        /* use full name in the future */
        public const string FdAlertingName = "Alerting_Name";
        /* use full name in the future */
        public const string FdASCIIAlertingName = "ASCII_Alerting_Name";
        /* use full name in the future */
        public const string FdDescription = "Description";
        /* use full name in the future */
        public const string FdRoutePartition = "Route_Partition";
        /* use full name in the future */
        public const string FdCallingSearchSpace = "Calling_Search_Space";
        /* use full name in the future */
        public const string FdPresenceGroupGuid = "PresenceGroupGuid";
        /* use full name in the future */
        public const string FdAutoAnswer = "Auto_Answer";
        /* use full name in the future */
        public const string FdSwitchIndex = "SwitchIndex";
        /* use full name in the future */
        public const string FdUnassigned = "Unassigned";
    }

    public class SchemaName {
        public string TableOrViewName() {
            return "CiscoIntercom";
        }

        /// <summary>
        /// Example: FnGUID(true) returns "CiscoIntercom.GUID". With the default false, only "GUID"
        /// is returned.
        /// </summary>
        public string FnGUID(Boolean includeTableName=false) {
            var baseName = "GUID";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnStandardButtonGUID(Boolean includeTableName=false) {
            var baseName = "StandardButtonGUID";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnIntercomNumber(Boolean includeTableName=false) {
            var baseName = "Intercom_Number";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnAlertingName(Boolean includeTableName=false) {
            var baseName = "Alerting_Name";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnASCIIAlertingName(Boolean includeTableName=false) {
            var baseName = "ASCII_Alerting_Name";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnDescription(Boolean includeTableName=false) {
            var baseName = "Description";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnRoutePartition(Boolean includeTableName=false) {
            var baseName = "Route_Partition";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnCallingSearchSpace(Boolean includeTableName=false) {
            var baseName = "Calling_Search_Space";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnPresenceGroupGuid(Boolean includeTableName=false) {
            var baseName = "PresenceGroupGuid";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnAutoAnswer(Boolean includeTableName=false) {
            var baseName = "Auto_Answer";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnSwitchIndex(Boolean includeTableName=false) {
            var baseName = "SwitchIndex";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
            }
            return baseName;
        }
        public string FnUnassigned(Boolean includeTableName=false) {
            var baseName = "Unassigned";
            if(includeTableName) {
                baseName = "CiscoIntercom." + baseName;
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
            // Each of the 12 properties is checked in declaration order, and the first difference
            // returns false. A null first or second throws NullReferenceException here, and
            // strings use ordinal, case-sensitive equality.
            if(first.GUID != second.GUID) { return false; }
            if(first.StandardButtonGUID != second.StandardButtonGUID) { return false; }
            if(first.IntercomNumber != second.IntercomNumber) { return false; }
            if(first.AlertingName != second.AlertingName) { return false; }
            if(first.ASCIIAlertingName != second.ASCIIAlertingName) { return false; }
            if(first.Description != second.Description) { return false; }
            if(first.RoutePartition != second.RoutePartition) { return false; }
            if(first.CallingSearchSpace != second.CallingSearchSpace) { return false; }
            // For nullable values, two nulls compare equal, while a null and any value compare
            // unequal.
            if(first.PresenceGroupGuid != second.PresenceGroupGuid) { return false; }
            if(first.AutoAnswer != second.AutoAnswer) { return false; }
            if(first.SwitchIndex != second.SwitchIndex) { return false; }
            if(first.Unassigned != second.Unassigned) { return false; }
            return true;
        }
    }

    /// <summary>
    /// The new static GetHelper is picked at compile time when called through Query and builds a
    /// fresh InstanceTableQuery typed to this DTO and this table's SchemaName on every call.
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
