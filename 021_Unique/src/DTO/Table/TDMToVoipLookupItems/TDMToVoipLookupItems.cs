/*
 * Describes the TDMToVoipLookupItems table for two mapping layers and adds row comparison and a
 * query entry point. SchemaDef holds the column names and SchemaName returns them bare or
 * table-qualified. DTOBasic is one row, and each property carries a reflection Column attribute
 * fed by a SchemaDef constant and an NPoco.Column attribute naming the same column as a literal.
 * Compare.IsMatch checks two rows field by field, and Query.GetHelper hands out an
 * InstanceTableQuery typed over DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
////////////////////////////////////////////////////////////////////////////////
//** Table DTO Class definition for TDMToVoipLookupItems
namespace Unique.DTO.Table.TDMToVoipLookupItems
{
    public class SchemaDef
    {
        public const string TableOrViewName = "TDMToVoipLookupItems";
        public const string FdGUID = "GUID";
        public const string FdTDMToVoipLookupMainGuid = "TDMToVoipLookupMainGuid";
        public const string FdDN = "DN";
        public const string FdMACAddress = "MACAddress";
        public const string FdSetType = "SetType";
        public const string FdSwitch = "Switch";
        public const string FdIPAddress = "IPAddress";
        public const string FdFeatures = "Features";
        public const string FdDescription = "Description";
        public const string FdMisc1 = "Misc1";
        public const string FdMisc2 = "Misc2";
        public const string FdMisc3 = "Misc3";
        public const string FdMisc4 = "Misc4";
        public const string FdMisc5 = "Misc5";
    }
    //// Schema name helper
    public class SchemaName
    {
        public string TableOrViewName() => SchemaDef.TableOrViewName;
        /// <summary>
        /// Every Fn method follows one pattern: true prefixes TableOrViewName and a dot, e.g.
        /// FnDN(true) gives "TDMToVoipLookupItems.DN", while false returns just "DN". The methods
        /// read no instance state, so any SchemaName instance gives the same results.
        /// </summary>
        public string FnGUID(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID) : SchemaDef.FdGUID;
        public string FnTDMToVoipLookupMainGuid(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdTDMToVoipLookupMainGuid) : SchemaDef.FdTDMToVoipLookupMainGuid;
        public string FnDN(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdDN) : SchemaDef.FdDN;
        public string FnMACAddress(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdMACAddress) : SchemaDef.FdMACAddress;
        public string FnSetType(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdSetType) : SchemaDef.FdSetType;
        public string FnSwitch(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdSwitch) : SchemaDef.FdSwitch;
        public string FnIPAddress(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdIPAddress) : SchemaDef.FdIPAddress;
        public string FnFeatures(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdFeatures) : SchemaDef.FdFeatures;
        public string FnDescription(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdDescription) : SchemaDef.FdDescription;
        public string FnMisc1(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdMisc1) : SchemaDef.FdMisc1;
        public string FnMisc2(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdMisc2) : SchemaDef.FdMisc2;
        public string FnMisc3(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdMisc3) : SchemaDef.FdMisc3;
        public string FnMisc4(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdMisc4) : SchemaDef.FdMisc4;
        public string FnMisc5(bool includeTableName = false) => includeTableName ? (SchemaDef.TableOrViewName + "." + SchemaDef.FdMisc5) : SchemaDef.FdMisc5;
    }
    /// <summary>
    /// NPoco.ExplicitColumns makes NPoco map only properties marked with NPoco.Column, so a
    /// property added without that attribute is not read or written by NPoco. Copy is a shallow
    /// MemberwiseClone. Since every field is a Guid or an immutable string, the clone shares no
    /// mutable state with the original.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is marked as the key twice, by the class-level NPoco.PrimaryKey("GUID") and by this
        /// PrimaryKey attribute, so renaming the key column means changing the constant, both
        /// literals and the class attribute together.
        /// </summary>
        [PrimaryKey][Column(SchemaDef.FdGUID)][NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Guid is a value type, so an unset value is Guid.Empty rather than null, and IsMatch
        /// treats two Guid.Empty values as equal.
        /// </summary>
        [Column(SchemaDef.FdTDMToVoipLookupMainGuid)][NPoco.Column("TDMToVoipLookupMainGuid")]
        public Guid TDMToVoipLookupMainGuid { get; set; }
        /// <summary>
        /// The string columns may hold null, and nothing here trims or normalises them, so IsMatch
        /// treats "" and null as different.
        /// </summary>
        [Column(SchemaDef.FdDN)][NPoco.Column("DN")]
        public string DN { get; set; }
        [Column(SchemaDef.FdMACAddress)][NPoco.Column("MACAddress")]
        public string MACAddress { get; set; }
        [Column(SchemaDef.FdSetType)][NPoco.Column("SetType")]
        public string SetType { get; set; }
        [Column(SchemaDef.FdSwitch)][NPoco.Column("Switch")]
        public string Switch { get; set; }
        [Column(SchemaDef.FdIPAddress)][NPoco.Column("IPAddress")]
        public string IPAddress { get; set; }
        [Column(SchemaDef.FdFeatures)][NPoco.Column("Features")]
        public string Features { get; set; }
        [Column(SchemaDef.FdDescription)][NPoco.Column("Description")]
        public string Description { get; set; }
        [Column(SchemaDef.FdMisc1)][NPoco.Column("Misc1")]
        public string Misc1 { get; set; }
        [Column(SchemaDef.FdMisc2)][NPoco.Column("Misc2")]
        public string Misc2 { get; set; }
        [Column(SchemaDef.FdMisc3)][NPoco.Column("Misc3")]
        public string Misc3 { get; set; }
        [Column(SchemaDef.FdMisc4)][NPoco.Column("Misc4")]
        public string Misc4 { get; set; }
        [Column(SchemaDef.FdMisc5)][NPoco.Column("Misc5")]
        public string Misc5 { get; set; }

        //// Clone
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
    }
    //// Implements Compare
    public class Compare
    {
        //// Is match
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Fields are checked in declaration order and the first difference returns false, so
            // true needs all 14 to be equal, GUID included. Strings compare by value and
            // ordinally, e.g. "ab" and "AB" differ. A null first or second throws
            // NullReferenceException on this line.
            if (first.GUID != second.GUID) return false;
            else if (first.TDMToVoipLookupMainGuid != second.TDMToVoipLookupMainGuid) return false;
            else if (first.DN != second.DN) return false;
            else if (first.MACAddress != second.MACAddress) return false;
            else if (first.SetType != second.SetType) return false;
            else if (first.Switch != second.Switch) return false;
            else if (first.IPAddress != second.IPAddress) return false;
            else if (first.Features != second.Features) return false;
            else if (first.Description != second.Description) return false;
            else if (first.Misc1 != second.Misc1) return false;
            else if (first.Misc2 != second.Misc2) return false;
            else if (first.Misc3 != second.Misc3) return false;
            else if (first.Misc4 != second.Misc4) return false;
            else if (first.Misc5 != second.Misc5) return false;
            else return true;
        }
    }
    //// Implements DAODataCommand
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        //// Get query helper
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new InstanceTableQuery is built on every call, so callers never share one helper
            // instance. Its type arguments tie it to this namespace's DTOBasic and SchemaName, not
            // to the like-named classes of the other tables.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
