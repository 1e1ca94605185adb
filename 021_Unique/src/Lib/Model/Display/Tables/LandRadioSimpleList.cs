/*
 * Maps rows of LandRadioSimpleList to objects for the NPoco data layer. It carries six site,
 * building and organization columns, followed by the same columns with the same names and types as
 * LandRadio. Setters follow the shared pattern of storing the value and passing the column name to
 * MarkColumnModified from CairsDBRecord. Unlike LandRadio, it declares no primary key and has no
 * constructor, so nothing assigns a GUID automatically. Every value comes from the query result or
 * from callers.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute is present, unlike the LandRadio and LandRadioType records. Code
    /// that depends on a declared key for this type will not find one here.
    /// </summary>
    [Serializable]
    [TableName("LandRadioSimpleList")]
    [ExplicitColumns]
    [DisplayModel]
    public class LandRadioSimpleList : CairsDBRecord<LandRadioSimpleList>
    {
        /// <summary>
        /// SiteGUID is nullable, so rows whose radio has no site keep null here instead of
        /// Guid.Empty.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Site, Building_Name, Radio_Type, Organization_Name and Organization_Path are text
        /// columns that LandRadio does not have. Here they sit alongside the GUIDs they are carried
        /// with.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        /// <summary>
        /// This holds the type as text under the same column name that LandRadioType uses.
        /// RadioTypeGUID is carried separately further down.
        /// </summary>
        private string _Radio_Type;
        [Column("Radio_Type")]
        public string Radio_Type
        {
            get { return _Radio_Type; }
            set { _Radio_Type = value; MarkColumnModified("Radio_Type"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// The path is stored as a single string. This class does not split it or check its
        /// separators.
        /// </summary>
        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        /// <summary>
        /// No constructor assigns this, so a new instance has Guid.Empty until a query or a caller
        /// sets it. This differs from LandRadio, whose constructor creates a fresh GUID.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // As in the other classes, assigning even the same value is reported to
            // MarkColumnModified, because the setter makes no comparison.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// From here on, the columns match LandRadio's in name, type and order. A column added to
        /// or renamed in one class needs the same change in the other for the two to stay aligned.
        /// </summary>
        private string _Radio_Serial_Number;
        [Column("Radio_Serial_Number")]
        public string Radio_Serial_Number
        {
            get { return _Radio_Serial_Number; }
            set { _Radio_Serial_Number = value; MarkColumnModified("Radio_Serial_Number"); }
        }

        private string _Radio_Part_Number;
        [Column("Radio_Part_Number")]
        public string Radio_Part_Number
        {
            get { return _Radio_Part_Number; }
            set { _Radio_Part_Number = value; MarkColumnModified("Radio_Part_Number"); }
        }

        private string _Radio_Frequency;
        [Column("Radio_Frequency")]
        public string Radio_Frequency
        {
            get { return _Radio_Frequency; }
            set { _Radio_Frequency = value; MarkColumnModified("Radio_Frequency"); }
        }

        /// <summary>
        /// This is nullable, so Radio_Type above may also be empty when no type is set.
        /// </summary>
        private System.Guid? _RadioTypeGUID;
        [Column("RadioTypeGUID")]
        public System.Guid? RadioTypeGUID
        {
            get { return _RadioTypeGUID; }
            set { _RadioTypeGUID = value; MarkColumnModified("RadioTypeGUID"); }
        }

        /// <summary>
        /// This is not nullable, so an unset or missing value reads as Guid.Empty rather than null.
        /// Building_Name is the text carried with this row.
        /// </summary>
        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Alternate_Location;
        [Column("Alternate_Location")]
        public string Alternate_Location
        {
            get { return _Alternate_Location; }
            set { _Alternate_Location = value; MarkColumnModified("Alternate_Location"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Cage;
        [Column("Cage")]
        public string Cage
        {
            get { return _Cage; }
            set { _Cage = value; MarkColumnModified("Cage"); }
        }

        /// <summary>
        /// Condition is free text, copied as it is from the query result.
        /// </summary>
        private string _Condition;
        [Column("Condition")]
        public string Condition
        {
            get { return _Condition; }
            set { _Condition = value; MarkColumnModified("Condition"); }
        }

        private string _Commodity_Code;
        [Column("Commodity_Code")]
        public string Commodity_Code
        {
            get { return _Commodity_Code; }
            set { _Commodity_Code = value; MarkColumnModified("Commodity_Code"); }
        }

        private string _DoDAAC;
        [Column("DoDAAC")]
        public string DoDAAC
        {
            get { return _DoDAAC; }
            set { _DoDAAC = value; MarkColumnModified("DoDAAC"); }
        }

        private string _Dra;
        [Column("Dra")]
        public string Dra
        {
            get { return _Dra; }
            set { _Dra = value; MarkColumnModified("Dra"); }
        }

        private string _Radio_Manufacturer;
        [Column("Radio_Manufacturer")]
        public string Radio_Manufacturer
        {
            get { return _Radio_Manufacturer; }
            set { _Radio_Manufacturer = value; MarkColumnModified("Radio_Manufacturer"); }
        }

        private string _Radio_Model_Number;
        [Column("Radio_Model_Number")]
        public string Radio_Model_Number
        {
            get { return _Radio_Model_Number; }
            set { _Radio_Model_Number = value; MarkColumnModified("Radio_Model_Number"); }
        }

        private string _Radio_Model_Description;
        [Column("Radio_Model_Description")]
        public string Radio_Model_Description
        {
            get { return _Radio_Model_Description; }
            set { _Radio_Model_Description = value; MarkColumnModified("Radio_Model_Description"); }
        }

        private string _Asset_Type;
        [Column("Asset_Type")]
        public string Asset_Type
        {
            get { return _Asset_Type; }
            set { _Asset_Type = value; MarkColumnModified("Asset_Type"); }
        }

        private string _Radio_User_Name;
        [Column("Radio_User_Name")]
        public string Radio_User_Name
        {
            get { return _Radio_User_Name; }
            set { _Radio_User_Name = value; MarkColumnModified("Radio_User_Name"); }
        }

        private string _Radio_User_Phone;
        [Column("Radio_User_Phone")]
        public string Radio_User_Phone
        {
            get { return _Radio_User_Phone; }
            set { _Radio_User_Phone = value; MarkColumnModified("Radio_User_Phone"); }
        }

        private string _Radio_User_Email;
        [Column("Radio_User_Email")]
        public string Radio_User_Email
        {
            get { return _Radio_User_Email; }
            set { _Radio_User_Email = value; MarkColumnModified("Radio_User_Email"); }
        }

        /// <summary>
        /// This is nullable. Organization_Name and Organization_Path above are separate text
        /// columns, and nothing here keeps them consistent with this value.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Radio_Memo;
        [Column("Radio_Memo")]
        public string Radio_Memo
        {
            get { return _Radio_Memo; }
            set { _Radio_Memo = value; MarkColumnModified("Radio_Memo"); }
        }

        private string _Radio_Network;
        [Column("Radio_Network")]
        public string Radio_Network
        {
            get { return _Radio_Network; }
            set { _Radio_Network = value; MarkColumnModified("Radio_Network"); }
        }

        private string _Radio_Transmit;
        [Column("Radio_Transmit")]
        public string Radio_Transmit
        {
            get { return _Radio_Transmit; }
            set { _Radio_Transmit = value; MarkColumnModified("Radio_Transmit"); }
        }

        private string _Radio_Receive;
        [Column("Radio_Receive")]
        public string Radio_Receive
        {
            get { return _Radio_Receive; }
            set { _Radio_Receive = value; MarkColumnModified("Radio_Receive"); }
        }

        /// <summary>
        /// Equipment type and the following classification columns are plain strings with no
        /// allowed-value checks.
        /// </summary>
        private string _PWCS_Equipment_Type;
        [Column("PWCS_Equipment_Type")]
        public string PWCS_Equipment_Type
        {
            get { return _PWCS_Equipment_Type; }
            set { _PWCS_Equipment_Type = value; MarkColumnModified("PWCS_Equipment_Type"); }
        }

        /// <summary>
        /// This is text, not a bool, so callers must interpret the stored string and handle null.
        /// </summary>
        private string _Trunk_Capable;
        [Column("Trunk_Capable")]
        public string Trunk_Capable
        {
            get { return _Trunk_Capable; }
            set { _Trunk_Capable = value; MarkColumnModified("Trunk_Capable"); }
        }

        private string _Classification_Code;
        [Column("Classification_Code")]
        public string Classification_Code
        {
            get { return _Classification_Code; }
            set { _Classification_Code = value; MarkColumnModified("Classification_Code"); }
        }

        private string _Radio_Vehicle;
        [Column("Radio_Vehicle")]
        public string Radio_Vehicle
        {
            get { return _Radio_Vehicle; }
            set { _Radio_Vehicle = value; MarkColumnModified("Radio_Vehicle"); }
        }

        /// <summary>
        /// Radio_Misc_1 to Radio_Misc_5 are the same free-text columns as in LandRadio.
        /// </summary>
        private string _Radio_Misc_1;
        [Column("Radio_Misc_1")]
        public string Radio_Misc_1
        {
            get { return _Radio_Misc_1; }
            set { _Radio_Misc_1 = value; MarkColumnModified("Radio_Misc_1"); }
        }

        private string _Radio_Misc_2;
        [Column("Radio_Misc_2")]
        public string Radio_Misc_2
        {
            get { return _Radio_Misc_2; }
            set { _Radio_Misc_2 = value; MarkColumnModified("Radio_Misc_2"); }
        }

        private string _Radio_Misc_3;
        [Column("Radio_Misc_3")]
        public string Radio_Misc_3
        {
            get { return _Radio_Misc_3; }
            set { _Radio_Misc_3 = value; MarkColumnModified("Radio_Misc_3"); }
        }

        private string _Radio_Misc_4;
        [Column("Radio_Misc_4")]
        public string Radio_Misc_4
        {
            get { return _Radio_Misc_4; }
            set { _Radio_Misc_4 = value; MarkColumnModified("Radio_Misc_4"); }
        }

        /// <summary>
        /// This is the last of the columns shared with LandRadio. It follows the same field, Column
        /// attribute and MarkColumnModified pattern.
        /// </summary>
        private string _Radio_Misc_5;
        [Column("Radio_Misc_5")]
        public string Radio_Misc_5
        {
            get { return _Radio_Misc_5; }
            set { _Radio_Misc_5 = value; MarkColumnModified("Radio_Misc_5"); }
        }
    }
}
