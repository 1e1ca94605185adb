/*
 * Maps the SwitchSync_EWSD_SetDevice table, keyed by GUID, to a row object. SchemaDef keeps the
 * table name and 27 column names as constants. SchemaName returns each name as a string, bare or
 * prefixed by the table. DTOBasic holds a row, and its attributes take their names from the same
 * constants. Changing a column therefore means editing SchemaDef, adding or renaming the matching
 * Fn method and property, and updating Compare.IsMatch, which checks every property by hand.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using Reflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchSyncEWSDSetDevice
{
    /// <summary>
    /// Each constant is the exact database spelling. Some columns use underscores, such as
    /// Port_Name and Set_Category, and others do not, such as SwitchGUID, DataSame and FKMName, so
    /// copy names from here rather than from the property names.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Used in the mapping attributes and also as the prefix SchemaName adds when
        /// includeTableName is true.
        /// </summary>
        public const string TableOrViewName = "SwitchSync_EWSD_SetDevice";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDataSame = "DataSame";
        public const string FdPortName = "Port_Name";
        public const string FdSetCategory = "Set_Category";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdSetTypeGUID = "SetTypeGUID";
        public const string FdSetMainGUID = "SetMainGUID";
        public const string FdSetNameInSwitch = "Set_Name_In_Switch";
        public const string FdButtonNumber = "Button_Number";
        public const string FdCallAppearanceNumber = "Call_Appearance_Number";
        public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
        public const string FdLineClassCodeGUID = "LineClassCodeGUID";
        public const string FdLCCAccessGUID = "LCCAccessGUID";
        public const string FdLCCRestrictionGUID = "LCCRestrictionGUID";
        public const string FdDataLineClassCodeGUID = "DataLineClassCodeGUID";
        public const string FdDataLCCAccessGUID = "DataLCCAccessGUID";
        public const string FdDataLCCRestrictionGUID = "DataLCCRestrictionGUID";
        public const string FdFKMName = "FKMName";
        public const string FdCallPickupGroup = "Call_Pickup_Group";
        public const string FdIntercomGroup = "Intercom_Group";
        public const string FdCXGRP = "CXGRP";
        public const string FdRAX = "RAX";
        public const string FdRingType = "Ring_Type";
        public const string FdSetManufacturer = "Set_Manufacturer";
        public const string FdStatus = "Status";
        public const string FdNotes = "Notes";
    }
    /// <summary>
    /// Has no state: each method returns a SchemaDef constant, so every instance gives the same
    /// answers. Query.GetHelper passes this class as the second type argument of its helper.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name, never qualified.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// Every Fn method has this shape. It starts from the column constant, and when
        /// includeTableName is true it puts the table name and a dot in front. For example,
        /// FnGUID() gives "GUID" and FnGUID(true) gives "SwitchSync_EWSD_SetDevice.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdSwitchGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnDataSame(bool includeTableName = false)
        {
            string that = SchemaDef.FdDataSame;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        /// <summary>
        /// For example, FnPortName(true) yields "SwitchSync_EWSD_SetDevice.Port_Name", the
        /// underscored database name, although the property is PortName.
        /// </summary>
        public string FnPortName(bool includeTableName = false)
        {
            string that = SchemaDef.FdPortName;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnSetCategory(bool includeTableName = false)
        {
            string that = SchemaDef.FdSetCategory;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string that = SchemaDef.FdDirectoryNumber;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnSetTypeGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdSetTypeGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnSetMainGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdSetMainGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        /// <summary>
        /// FnSetNameInSwitch() returns "Set_Name_In_Switch". Neither form adds quoting or brackets
        /// around the table or column part.
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false)
        {
            string that = SchemaDef.FdSetNameInSwitch;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnButtonNumber(bool includeTableName = false)
        {
            string that = SchemaDef.FdButtonNumber;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnCallAppearanceNumber(bool includeTableName = false)
        {
            string that = SchemaDef.FdCallAppearanceNumber;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnManufacturerFeatureName(bool includeTableName = false)
        {
            string that = SchemaDef.FdManufacturerFeatureName;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdLineClassCodeGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnLCCAccessGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdLCCAccessGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnLCCRestrictionGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdLCCRestrictionGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        /// <summary>
        /// The Data variants have column names of their own, so FnDataLineClassCodeGUID and
        /// FnLineClassCodeGUID return different strings even though the names differ only by a
        /// prefix.
        /// </summary>
        public string FnDataLineClassCodeGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdDataLineClassCodeGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnDataLCCAccessGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdDataLCCAccessGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnDataLCCRestrictionGUID(bool includeTableName = false)
        {
            string that = SchemaDef.FdDataLCCRestrictionGUID;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnFKMName(bool includeTableName = false)
        {
            string that = SchemaDef.FdFKMName;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnCallPickupGroup(bool includeTableName = false)
        {
            string that = SchemaDef.FdCallPickupGroup;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnIntercomGroup(bool includeTableName = false)
        {
            string that = SchemaDef.FdIntercomGroup;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        /// <summary>
        /// Here the column and method names match letter for letter, so FnCXGRP(true) gives
        /// "SwitchSync_EWSD_SetDevice.CXGRP".
        /// </summary>
        public string FnCXGRP(bool includeTableName = false)
        {
            string that = SchemaDef.FdCXGRP;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnRAX(bool includeTableName = false)
        {
            string that = SchemaDef.FdRAX;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnRingType(bool includeTableName = false)
        {
            string that = SchemaDef.FdRingType;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnSetManufacturer(bool includeTableName = false)
        {
            string that = SchemaDef.FdSetManufacturer;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        public string FnStatus(bool includeTableName = false)
        {
            string that = SchemaDef.FdStatus;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }
        /// <summary>
        /// The last of the 27 column helpers. A new column needs its own method in this same shape.
        /// </summary>
        public string FnNotes(bool includeTableName = false)
        {
            string that = SchemaDef.FdNotes;
            if (includeTableName) { that = SchemaDef.TableOrViewName + "." + that; }
            return that;
        }

    }
    /// <summary>
    /// Two sets of mapping attributes sit on the class and on each property: TableName, PrimaryKey,
    /// ExplicitColumns and Column, plus the Reflection ones. Both sets draw on SchemaDef, so they
    /// name the same table and columns. Because of ExplicitColumns, only properties marked Column
    /// are mapped, so a new property needs its Column attribute, and the Reflection.Column beside
    /// it to match the others.
    /// </summary>
    [Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the primary key, marked in both attribute sets. As a non-nullable Guid, a new
        /// object holds Guid.Empty here until it is set.
        /// </summary>
        [Reflection.PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [Reflection.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// SwitchGUID, SetTypeGUID and SetMainGUID are non-nullable Guids and so cannot hold null.
        /// The six line class code GUIDs further down are Guid? and can.
        /// </summary>
        [Column(SchemaDef.FdSwitchGUID)]
        [Reflection.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// Holds three states: true, false or null. Compare.IsMatch treats null as different from
        /// both true and false.
        /// </summary>
        [Column(SchemaDef.FdDataSame)]
        [Reflection.Column(SchemaDef.FdDataSame)]
        public bool? DataSame { get; set; }

        [Column(SchemaDef.FdPortName)]
        [Reflection.Column(SchemaDef.FdPortName)]
        public string PortName { get; set; }

        /// <summary>
        /// Byte? holds 0 to 255 or null. The same range applies to ButtonNumber,
        /// CallAppearanceNumber, SetManufacturer and Status below.
        /// </summary>
        [Column(SchemaDef.FdSetCategory)]
        [Reflection.Column(SchemaDef.FdSetCategory)]
        public Byte? SetCategory { get; set; }

        /// <summary>
        /// Stored as a string rather than a number, so leading zeros and any separators are kept
        /// exactly as written.
        /// </summary>
        [Column(SchemaDef.FdDirectoryNumber)]
        [Reflection.Column(SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }

        [Column(SchemaDef.FdSetTypeGUID)]
        [Reflection.Column(SchemaDef.FdSetTypeGUID)]
        public Guid SetTypeGUID { get; set; }

        [Column(SchemaDef.FdSetMainGUID)]
        [Reflection.Column(SchemaDef.FdSetMainGUID)]
        public Guid SetMainGUID { get; set; }

        [Column(SchemaDef.FdSetNameInSwitch)]
        [Reflection.Column(SchemaDef.FdSetNameInSwitch)]
        public string SetNameInSwitch { get; set; }

        [Column(SchemaDef.FdButtonNumber)]
        [Reflection.Column(SchemaDef.FdButtonNumber)]
        public Byte? ButtonNumber { get; set; }

        /// <summary>
        /// Like ButtonNumber, this may be null. A null and a 0 are distinct values for IsMatch.
        /// </summary>
        [Column(SchemaDef.FdCallAppearanceNumber)]
        [Reflection.Column(SchemaDef.FdCallAppearanceNumber)]
        public Byte? CallAppearanceNumber { get; set; }

        [Column(SchemaDef.FdManufacturerFeatureName)]
        [Reflection.Column(SchemaDef.FdManufacturerFeatureName)]
        public string ManufacturerFeatureName { get; set; }

        /// <summary>
        /// Null here means no linked value. LCCAccessGUID, LCCRestrictionGUID and the three Data
        /// variants below share this nullable type.
        /// </summary>
        [Column(SchemaDef.FdLineClassCodeGUID)]
        [Reflection.Column(SchemaDef.FdLineClassCodeGUID)]
        public Guid? LineClassCodeGUID { get; set; }

        [Column(SchemaDef.FdLCCAccessGUID)]
        [Reflection.Column(SchemaDef.FdLCCAccessGUID)]
        public Guid? LCCAccessGUID { get; set; }

        [Column(SchemaDef.FdLCCRestrictionGUID)]
        [Reflection.Column(SchemaDef.FdLCCRestrictionGUID)]
        public Guid? LCCRestrictionGUID { get; set; }

        [Column(SchemaDef.FdDataLineClassCodeGUID)]
        [Reflection.Column(SchemaDef.FdDataLineClassCodeGUID)]
        public Guid? DataLineClassCodeGUID { get; set; }

        [Column(SchemaDef.FdDataLCCAccessGUID)]
        [Reflection.Column(SchemaDef.FdDataLCCAccessGUID)]
        public Guid? DataLCCAccessGUID { get; set; }

        [Column(SchemaDef.FdDataLCCRestrictionGUID)]
        [Reflection.Column(SchemaDef.FdDataLCCRestrictionGUID)]
        public Guid? DataLCCRestrictionGUID { get; set; }

        [Column(SchemaDef.FdFKMName)]
        [Reflection.Column(SchemaDef.FdFKMName)]
        public string FKMName { get; set; }

        /// <summary>
        /// The group fields CallPickupGroup, IntercomGroup and CXGRP are strings, not numbers, so
        /// they compare as text.
        /// </summary>
        [Column(SchemaDef.FdCallPickupGroup)]
        [Reflection.Column(SchemaDef.FdCallPickupGroup)]
        public string CallPickupGroup { get; set; }

        [Column(SchemaDef.FdIntercomGroup)]
        [Reflection.Column(SchemaDef.FdIntercomGroup)]
        public string IntercomGroup { get; set; }

        [Column(SchemaDef.FdCXGRP)]
        [Reflection.Column(SchemaDef.FdCXGRP)]
        public string CXGRP { get; set; }

        /// <summary>
        /// The only int? column, wider than the Byte? fields around it.
        /// </summary>
        [Column(SchemaDef.FdRAX)]
        [Reflection.Column(SchemaDef.FdRAX)]
        public int? RAX { get; set; }

        [Column(SchemaDef.FdRingType)]
        [Reflection.Column(SchemaDef.FdRingType)]
        public string RingType { get; set; }

        [Column(SchemaDef.FdSetManufacturer)]
        [Reflection.Column(SchemaDef.FdSetManufacturer)]
        public Byte? SetManufacturer { get; set; }

        /// <summary>
        /// One byte, nullable, so any value set here must lie between 0 and 255.
        /// </summary>
        [Column(SchemaDef.FdStatus)]
        [Reflection.Column(SchemaDef.FdStatus)]
        public Byte? Status { get; set; }

        /// <summary>
        /// A string, so the type itself sets no length limit.
        /// </summary>
        [Column(SchemaDef.FdNotes)]
        [Reflection.Column(SchemaDef.FdNotes)]
        public string Notes { get; set; }

        /// <summary>
        /// MemberwiseClone returns a shallow copy. All properties are Guids, nullable value types
        /// or strings, none of which can be changed through the copy. For example, setting
        /// copy.Status = 2 leaves the original's Status as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
