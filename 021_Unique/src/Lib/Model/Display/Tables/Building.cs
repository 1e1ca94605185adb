/*
 * Maps one row of the Building table into a serializable record. It holds the building's
 * identifiers, a site and building type link, and free-form address lines. It also holds
 * structured street parts, city to country and ZIP, coordinates, an optional switch link and five
 * misc text columns. Each setter stores its value and then passes its column name to
 * MarkColumnModified from CairsDBRecord. Unlike the billing records, this class declares a
 * composite primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [PrimaryKey] names the pair Building_Name and SiteGUID, not GUID. With AutoIncrement =
    /// false, the caller supplies both key values rather than receiving a generated one.
    /// [ExplicitColumns] still limits mapping to the [Column] properties.
    /// </summary>
    [Serializable]
    [TableName("Building")]
    [PrimaryKey("Building_Name,SiteGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Building : CairsDBRecord<Building>
    {
        /// <summary>
        /// GUID is a non-nullable column of its own but is not part of the declared key.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SiteGUID is non-nullable and forms half of the primary key, together with Building_Name.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Building_Name is the other half of the key. Changing it on an instance changes the key
        /// values the instance carries. Directory_Building_Name below is a separate column that is
        /// not kept in step with it.
        /// </summary>
        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Directory_Building_Name;
        [Column("Directory_Building_Name")]
        public string Directory_Building_Name
        {
            get { return _Directory_Building_Name; }
            set { _Directory_Building_Name = value; MarkColumnModified("Directory_Building_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// BuildingTypeGUID is non-nullable, unlike SwitchGUID, so every instance carries some
        /// building type value.
        /// </summary>
        private System.Guid _BuildingTypeGUID;
        [Column("BuildingTypeGUID")]
        public System.Guid BuildingTypeGUID
        {
            get { return _BuildingTypeGUID; }
            set { _BuildingTypeGUID = value; MarkColumnModified("BuildingTypeGUID"); }
        }

        /// <summary>
        /// Address_Line_1 through Address_Line_4 are stored alongside the structured parts from
        /// House_Number to Post_Directional. Nothing here builds one set from the other.
        /// </summary>
        private string _Address_Line_1;
        [Column("Address_Line_1")]
        public string Address_Line_1
        {
            get { return _Address_Line_1; }
            set { _Address_Line_1 = value; MarkColumnModified("Address_Line_1"); }
        }

        private string _Address_Line_2;
        [Column("Address_Line_2")]
        public string Address_Line_2
        {
            get { return _Address_Line_2; }
            set { _Address_Line_2 = value; MarkColumnModified("Address_Line_2"); }
        }

        private string _Address_Line_3;
        [Column("Address_Line_3")]
        public string Address_Line_3
        {
            get { return _Address_Line_3; }
            set { _Address_Line_3 = value; MarkColumnModified("Address_Line_3"); }
        }

        private string _Address_Line_4;
        [Column("Address_Line_4")]
        public string Address_Line_4
        {
            get { return _Address_Line_4; }
            set { _Address_Line_4 = value; MarkColumnModified("Address_Line_4"); }
        }

        private string _House_Number;
        [Column("House_Number")]
        public string House_Number
        {
            get { return _House_Number; }
            set { _House_Number = value; MarkColumnModified("House_Number"); }
        }

        private string _Prefix_Directional;
        [Column("Prefix_Directional")]
        public string Prefix_Directional
        {
            get { return _Prefix_Directional; }
            set { _Prefix_Directional = value; MarkColumnModified("Prefix_Directional"); }
        }

        private string _Street_Name;
        [Column("Street_Name")]
        public string Street_Name
        {
            get { return _Street_Name; }
            set { _Street_Name = value; MarkColumnModified("Street_Name"); }
        }

        private string _Street_Suffix;
        [Column("Street_Suffix")]
        public string Street_Suffix
        {
            get { return _Street_Suffix; }
            set { _Street_Suffix = value; MarkColumnModified("Street_Suffix"); }
        }

        private string _Post_Directional;
        [Column("Post_Directional")]
        public string Post_Directional
        {
            get { return _Post_Directional; }
            set { _Post_Directional = value; MarkColumnModified("Post_Directional"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _County;
        [Column("County")]
        public string County
        {
            get { return _County; }
            set { _County = value; MarkColumnModified("County"); }
        }

        private string _Country;
        [Column("Country")]
        public string Country
        {
            get { return _Country; }
            set { _Country = value; MarkColumnModified("Country"); }
        }

        /// <summary>
        /// ZIP is a string, so leading zeros or extensions stay as given.
        /// </summary>
        private string _ZIP;
        [Column("ZIP")]
        public string ZIP
        {
            get { return _ZIP; }
            set { _ZIP = value; MarkColumnModified("ZIP"); }
        }

        private string _Area_or_Zone;
        [Column("Area_or_Zone")]
        public string Area_or_Zone
        {
            get { return _Area_or_Zone; }
            set { _Area_or_Zone = value; MarkColumnModified("Area_or_Zone"); }
        }

        /// <summary>
        /// Latitude, Longitude and Elevation are nullable doubles. Each can be null on its own, and
        /// no range is checked here.
        /// </summary>
        private double? _Latitude;
        [Column("Latitude")]
        public double? Latitude
        {
            get { return _Latitude; }
            set { _Latitude = value; MarkColumnModified("Latitude"); }
        }

        private double? _Longitude;
        [Column("Longitude")]
        public double? Longitude
        {
            get { return _Longitude; }
            set { _Longitude = value; MarkColumnModified("Longitude"); }
        }

        private double? _Elevation;
        [Column("Elevation")]
        public double? Elevation
        {
            get { return _Elevation; }
            set { _Elevation = value; MarkColumnModified("Elevation"); }
        }

        /// <summary>
        /// SwitchGUID is nullable, so a building may have no switch link.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Building_Misc_1 through Building_Misc_5 are free-text columns that all follow the same
        /// field, property and [Column] pattern.
        /// </summary>
        private string _Building_Misc_1;
        [Column("Building_Misc_1")]
        public string Building_Misc_1
        {
            get { return _Building_Misc_1; }
            set { _Building_Misc_1 = value; MarkColumnModified("Building_Misc_1"); }
        }

        private string _Building_Misc_2;
        [Column("Building_Misc_2")]
        public string Building_Misc_2
        {
            get { return _Building_Misc_2; }
            set { _Building_Misc_2 = value; MarkColumnModified("Building_Misc_2"); }
        }

        private string _Building_Misc_3;
        [Column("Building_Misc_3")]
        public string Building_Misc_3
        {
            get { return _Building_Misc_3; }
            set { _Building_Misc_3 = value; MarkColumnModified("Building_Misc_3"); }
        }

        private string _Building_Misc_4;
        [Column("Building_Misc_4")]
        public string Building_Misc_4
        {
            get { return _Building_Misc_4; }
            set { _Building_Misc_4 = value; MarkColumnModified("Building_Misc_4"); }
        }

        private string _Building_Misc_5;
        [Column("Building_Misc_5")]
        public string Building_Misc_5
        {
            get { return _Building_Misc_5; }
            set { _Building_Misc_5 = value; MarkColumnModified("Building_Misc_5"); }
        }
    }
}
