/*
 * Maps the LandRadioSimpleList view to C#. SchemaName hands out its column names as strings,
 * DTOBasic holds one row with a property per column, and Query binds the shared query base class
 * to DTOBasic. The column names are written three times: in SchemaName's literals, in each
 * property's two Column attributes, and in SchemaDef's constants, so a rename must touch all of
 * them. The Fn methods keep no state, and DTOBasic.Copy gives a separate instance that can be
 * changed without affecting the row it came from.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.LandRadioSimpleList
{
    /// <summary>
    /// Has no fields, so every instance returns the same strings and one can be created wherever it
    /// is needed. Each Fn method returns its column name bare by default, or with the view name and
    /// a dot in front when includeTableName is true. The qualified form is for places where a
    /// column must be tied to its table or view.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but through a method call on an
        /// instance rather than a constant.
        /// </summary>
        public string TableOrViewName()
        {
            return "LandRadioSimpleList";
        }
        /// <summary>
        /// The method name follows the DTOBasic property, not the column; here the two happen to
        /// match. FnSiteGUID() gives "SiteGUID", and FnSiteGUID(true) gives
        /// "LandRadioSimpleList.SiteGUID".
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = "SiteGUID";
            // The prefix is a literal repeated in every Fn method rather than a call to
            // TableOrViewName(), so renaming the view means editing each of those methods as well.
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// The method and column names coincide here, so only the flag changes the result: "Site"
        /// or "LandRadioSimpleList.Site".
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string fieldName = "Site";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// Here the method name drops the underscore that the column keeps: FnBuildingName returns
        /// "Building_Name". When matching columns, use the returned string, not the method name.
        /// </summary>
        public string FnBuildingName(bool includeTableName = false)
        {
            string fieldName = "Building_Name";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioType(bool includeTableName = false)
        {
            string fieldName = "Radio_Type";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// Organization_Name, Organization_Path and OrganizationGUID are three separate columns. In
        /// DTOBasic the first two are strings and only OrganizationGUID is a Guid?, so swapping one
        /// Fn call for another changes which column and which type a query deals with.
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false)
        {
            string fieldName = "Organization_Name";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnOrganizationPath(bool includeTableName = false)
        {
            string fieldName = "Organization_Path";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// The bare name "GUID" is also a column in other views such as LineClassCodeFix and
        /// ListAllDeviceNumbers. In a statement that joins them, the qualified result
        /// "LandRadioSimpleList.GUID" from FnGUID(true) is the form that keeps the reference
        /// unambiguous.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// Serial number, part number and frequency are all string properties in DTOBasic. A
        /// frequency that looks numeric is therefore text on the C# side and compares character by
        /// character: "100" sorts before "20".
        /// </summary>
        public string FnRadioSerialNumber(bool includeTableName = false)
        {
            string fieldName = "Radio_Serial_Number";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioPartNumber(bool includeTableName = false)
        {
            string fieldName = "Radio_Part_Number";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioFrequency(bool includeTableName = false)
        {
            string fieldName = "Radio_Frequency";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// Returns "RadioTypeGUID" with no underscore, unlike the "Radio_Type" from FnRadioType.
        /// These are distinct columns: in DTOBasic the first is a Guid? and the second a string.
        /// </summary>
        public string FnRadioTypeGUID(bool includeTableName = false)
        {
            string fieldName = "RadioTypeGUID";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// BuildingGUID maps to a non-nullable Guid property. GUID is the only other GUID-named
        /// column here that does; SiteGUID, RadioTypeGUID and OrganizationGUID are all Guid?.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string fieldName = "BuildingGUID";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnAlternateLocation(bool includeTableName = false)
        {
            string fieldName = "Alternate_Location";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// Room is also a column name in ListAllDeviceNumbers and Interface911FormatList, so only
        /// the qualified output tells them apart: "LandRadioSimpleList.Room" versus the bare
        /// "Room".
        /// </summary>
        public string FnRoom(bool includeTableName = false)
        {
            string fieldName = "Room";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnCage(bool includeTableName = false)
        {
            string fieldName = "Cage";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// Condition is returned with no quoting or brackets, like every other name in this class.
        /// Any escaping the receiving statement needs has to be added by the caller.
        /// </summary>
        public string FnCondition(bool includeTableName = false)
        {
            string fieldName = "Condition";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnCommodityCode(bool includeTableName = false)
        {
            string fieldName = "Commodity_Code";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// FnDoDAAC and FnDra return the column text exactly as written, capitalisation included:
        /// "DoDAAC" and "Dra".
        /// </summary>
        public string FnDoDAAC(bool includeTableName = false)
        {
            string fieldName = "DoDAAC";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnDra(bool includeTableName = false)
        {
            string fieldName = "Dra";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioManufacturer(bool includeTableName = false)
        {
            string fieldName = "Radio_Manufacturer";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioModelNumber(bool includeTableName = false)
        {
            string fieldName = "Radio_Model_Number";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioModelDescription(bool includeTableName = false)
        {
            string fieldName = "Radio_Model_Description";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnAssetType(bool includeTableName = false)
        {
            string fieldName = "Asset_Type";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// The three Radio_User columns (name, phone, email) follow the same pattern. Each
        /// qualified result is the view name, a dot and the column, for example
        /// "LandRadioSimpleList.Radio_User_Email".
        /// </summary>
        public string FnRadioUserName(bool includeTableName = false)
        {
            string fieldName = "Radio_User_Name";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioUserPhone(bool includeTableName = false)
        {
            string fieldName = "Radio_User_Phone";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioUserEmail(bool includeTableName = false)
        {
            string fieldName = "Radio_User_Email";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fieldName = "OrganizationGUID";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioMemo(bool includeTableName = false)
        {
            string fieldName = "Radio_Memo";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioNetwork(bool includeTableName = false)
        {
            string fieldName = "Radio_Network";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// Transmit and receive are separate columns, each read into its own string property in
        /// DTOBasic. They are not combined into a single value anywhere here.
        /// </summary>
        public string FnRadioTransmit(bool includeTableName = false)
        {
            string fieldName = "Radio_Transmit";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioReceive(bool includeTableName = false)
        {
            string fieldName = "Radio_Receive";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// The column keeps its capitals and underscores, "PWCS_Equipment_Type", while the method
        /// name drops the underscores.
        /// </summary>
        public string FnPWCSEquipmentType(bool includeTableName = false)
        {
            string fieldName = "PWCS_Equipment_Type";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// Trunk_Capable is read into a string property, not a bool. Callers therefore compare its
        /// text rather than test it as a flag.
        /// </summary>
        public string FnTrunkCapable(bool includeTableName = false)
        {
            string fieldName = "Trunk_Capable";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnClassificationCode(bool includeTableName = false)
        {
            string fieldName = "Classification_Code";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioVehicle(bool includeTableName = false)
        {
            string fieldName = "Radio_Vehicle";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// The five misc methods differ only in the trailing digit. For example, FnRadioMisc1(true)
        /// gives "LandRadioSimpleList.Radio_Misc_1".
        /// </summary>
        public string FnRadioMisc1(bool includeTableName = false)
        {
            string fieldName = "Radio_Misc_1";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioMisc2(bool includeTableName = false)
        {
            string fieldName = "Radio_Misc_2";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioMisc3(bool includeTableName = false)
        {
            string fieldName = "Radio_Misc_3";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioMisc4(bool includeTableName = false)
        {
            string fieldName = "Radio_Misc_4";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }

        public string FnRadioMisc5(bool includeTableName = false)
        {
            string fieldName = "Radio_Misc_5";
            if (includeTableName)
            { fieldName = "LandRadioSimpleList." + fieldName; }
            return fieldName;
        }
    }
    /// <summary>
    /// Holds one row of the view. In NPoco, ExplicitColumns means only properties carrying a Column
    /// attribute are mapped, and every property here has one. Each property names its column twice,
    /// in the Unique.Utilities ColumnAttribute and in the NPoco Column attribute, and both copies
    /// must match the view's column.
    /// </summary>
    [Serializable]
    [TableOrView("LandRadioSimpleList")]
    [TableName("LandRadioSimpleList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Guid? properties such as SiteGUID can hold null. The plain Guid properties, GUID and
        /// BuildingGUID, cannot, and on a new instance they start at their type's default.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Type")]
        [Unique.Lib.NPoco.Column("Radio_Type")]
        public string RadioType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Serial_Number")]
        [Unique.Lib.NPoco.Column("Radio_Serial_Number")]
        public string RadioSerialNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Part_Number")]
        [Unique.Lib.NPoco.Column("Radio_Part_Number")]
        public string RadioPartNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Frequency")]
        [Unique.Lib.NPoco.Column("Radio_Frequency")]
        public string RadioFrequency { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RadioTypeGUID")]
        [Unique.Lib.NPoco.Column("RadioTypeGUID")]
        public Guid? RadioTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")]
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        public Guid BuildingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Alternate_Location")]
        [Unique.Lib.NPoco.Column("Alternate_Location")]
        public string AlternateLocation { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public string Room { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Cage")]
        [Unique.Lib.NPoco.Column("Cage")]
        public string Cage { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Condition")]
        [Unique.Lib.NPoco.Column("Condition")]
        public string Condition { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Commodity_Code")]
        [Unique.Lib.NPoco.Column("Commodity_Code")]
        public string CommodityCode { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DoDAAC")]
        [Unique.Lib.NPoco.Column("DoDAAC")]
        public string DoDAAC { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Dra")]
        [Unique.Lib.NPoco.Column("Dra")]
        public string Dra { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Manufacturer")]
        [Unique.Lib.NPoco.Column("Radio_Manufacturer")]
        public string RadioManufacturer { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Model_Number")]
        [Unique.Lib.NPoco.Column("Radio_Model_Number")]
        public string RadioModelNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Model_Description")]
        [Unique.Lib.NPoco.Column("Radio_Model_Description")]
        public string RadioModelDescription { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Asset_Type")]
        [Unique.Lib.NPoco.Column("Asset_Type")]
        public string AssetType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_User_Name")]
        [Unique.Lib.NPoco.Column("Radio_User_Name")]
        public string RadioUserName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_User_Phone")]
        [Unique.Lib.NPoco.Column("Radio_User_Phone")]
        public string RadioUserPhone { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_User_Email")]
        [Unique.Lib.NPoco.Column("Radio_User_Email")]
        public string RadioUserEmail { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Memo")]
        [Unique.Lib.NPoco.Column("Radio_Memo")]
        public string RadioMemo { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Network")]
        [Unique.Lib.NPoco.Column("Radio_Network")]
        public string RadioNetwork { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Transmit")]
        [Unique.Lib.NPoco.Column("Radio_Transmit")]
        public string RadioTransmit { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Receive")]
        [Unique.Lib.NPoco.Column("Radio_Receive")]
        public string RadioReceive { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PWCS_Equipment_Type")]
        [Unique.Lib.NPoco.Column("PWCS_Equipment_Type")]
        public string PWCSEquipmentType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Trunk_Capable")]
        [Unique.Lib.NPoco.Column("Trunk_Capable")]
        public string TrunkCapable { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Classification_Code")]
        [Unique.Lib.NPoco.Column("Classification_Code")]
        public string ClassificationCode { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Vehicle")]
        [Unique.Lib.NPoco.Column("Radio_Vehicle")]
        public string RadioVehicle { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Misc_1")]
        [Unique.Lib.NPoco.Column("Radio_Misc_1")]
        public string RadioMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Misc_2")]
        [Unique.Lib.NPoco.Column("Radio_Misc_2")]
        public string RadioMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Misc_3")]
        [Unique.Lib.NPoco.Column("Radio_Misc_3")]
        public string RadioMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Misc_4")]
        [Unique.Lib.NPoco.Column("Radio_Misc_4")]
        public string RadioMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Radio_Misc_5")]
        [Unique.Lib.NPoco.Column("Radio_Misc_5")]
        public string RadioMisc5 { get; set; }



        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a Guid, a Guid? or a string, and
        /// strings are immutable, so changing a property on the copy never affects the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    /// <summary>
    /// Adds nothing of its own; all behaviour comes from CommonQuery, with DTOBasic supplied as its
    /// type argument.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }



}
