/*
 * Maps QTel5000IntegratedNameListDetailNXX rows. Each row has a GUID key, a QTel5000MainGUID,
 * Area_Code_NPA and Record_Sequence_Number_within_NPA strings, and ten pairs of
 * Rate_Table_Line_Reference and City_or_Country_Name strings suffixed NX0 through NX9, all held as
 * 24 separate flat properties and not as a collection. DTOBasic holds a row, Compare.IsMatch
 * compares all 24 properties, and Query.GetHelper returns an InstanceTableQuery typed by DTOBasic
 * and SchemaName. Because the ten pairs are spelled out one by one, adding or renaming a pair
 * means touching the property, its two Column attributes and the matching line in IsMatch.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.QTel5000IntegratedNameListDetailNXX
{
    #region DTO Definition
    /// <summary>
    /// Like the other table classes, this one is bound by its class-level table name and
    /// PrimaryKey("GUID") and by Column attributes on each property. Under ExplicitColumns only the
    /// properties carrying the NPoco Column attribute are mapped, and all 24 here carry it.
    /// </summary>
    [Serializable]
    [TableOrView("QTel5000IntegratedNameListDetailNXX")]
    [TableName("QTel5000IntegratedNameListDetailNXX")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// This is the row key, and both PrimaryKey attributes point at it. IsMatch checks it
        /// first, so two rows with different GUIDs never match even when every other column is
        /// equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("QTel5000MainGUID")]
        [Unique.Lib.NPoco.Column("QTel5000MainGUID")]
        public Guid QTel5000MainGUID { get; set; }

        /// <summary>
        /// Property names drop the underscores of the column names, for example AreaCodeNPA for
        /// Area_Code_NPA. The Column attribute strings, not the property names, are what must match
        /// the database.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Area_Code_NPA")]
        [Unique.Lib.NPoco.Column("Area_Code_NPA")]
        public string AreaCodeNPA { get; set; }

        /// <summary>
        /// This is a string despite its name, so sequence values compare and sort as text: "2" is
        /// not equal to "02", and "10" sorts before "9".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Record_Sequence_Number_within_NPA")]
        [Unique.Lib.NPoco.Column("Record_Sequence_Number_within_NPA")]
        public string RecordSequenceNumberwithinNPA { get; set; }

        /// <summary>
        /// This is the first of ten pairs. Each RateTableLineReferenceNXk sits beside
        /// CityorCountryNameNXk with the same digit k, from 0 to 9, and IsMatch checks the pairs in
        /// that order.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX0")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX0")]
        public string RateTableLineReferenceNX0 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX0")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX0")]
        public string CityorCountryNameNX0 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX1")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX1")]
        public string RateTableLineReferenceNX1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX1")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX1")]
        public string CityorCountryNameNX1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX2")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX2")]
        public string RateTableLineReferenceNX2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX2")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX2")]
        public string CityorCountryNameNX2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX3")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX3")]
        public string RateTableLineReferenceNX3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX3")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX3")]
        public string CityorCountryNameNX3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX4")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX4")]
        public string RateTableLineReferenceNX4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX4")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX4")]
        public string CityorCountryNameNX4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX5")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX5")]
        public string RateTableLineReferenceNX5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX5")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX5")]
        public string CityorCountryNameNX5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX6")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX6")]
        public string RateTableLineReferenceNX6 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX6")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX6")]
        public string CityorCountryNameNX6 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX7")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX7")]
        public string RateTableLineReferenceNX7 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX7")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX7")]
        public string CityorCountryNameNX7 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX8")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX8")]
        public string RateTableLineReferenceNX8 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX8")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX8")]
        public string CityorCountryNameNX8 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Rate_Table_Line_Reference_NX9")]
        [Unique.Lib.NPoco.Column("Rate_Table_Line_Reference_NX9")]
        public string RateTableLineReferenceNX9 { get; set; }

        /// <summary>
        /// This is the last of the ten pairs. A pair NX10 would need a new property, both Column
        /// attributes and a new IsMatch line, because nothing loops over the pairs.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("City_or_Country_Name_NX9")]
        [Unique.Lib.NPoco.Column("City_or_Country_Name_NX9")]
        public string CityorCountryNameNX9 { get; set; }

        /// <summary>
        /// This is a shallow copy. The 22 string properties share references with the original,
        /// which does no harm because strings are immutable, and the two Guids are copied by value.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Checks the 24 properties in declaration order and returns false at the first mismatch;
        /// for example, rows that differ only in CityorCountryNameNX9 pass 23 checks before failing
        /// on the last one. String comparison is ordinal and case-sensitive, two nulls are equal,
        /// and a null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.QTel5000MainGUID != second.QTel5000MainGUID) return false;
            else if (first.AreaCodeNPA != second.AreaCodeNPA) return false;
            else if (first.RecordSequenceNumberwithinNPA != second.RecordSequenceNumberwithinNPA) return false;
            else if (first.RateTableLineReferenceNX0 != second.RateTableLineReferenceNX0) return false;
            else if (first.CityorCountryNameNX0 != second.CityorCountryNameNX0) return false;
            else if (first.RateTableLineReferenceNX1 != second.RateTableLineReferenceNX1) return false;
            else if (first.CityorCountryNameNX1 != second.CityorCountryNameNX1) return false;
            else if (first.RateTableLineReferenceNX2 != second.RateTableLineReferenceNX2) return false;
            else if (first.CityorCountryNameNX2 != second.CityorCountryNameNX2) return false;
            else if (first.RateTableLineReferenceNX3 != second.RateTableLineReferenceNX3) return false;
            else if (first.CityorCountryNameNX3 != second.CityorCountryNameNX3) return false;
            else if (first.RateTableLineReferenceNX4 != second.RateTableLineReferenceNX4) return false;
            else if (first.CityorCountryNameNX4 != second.CityorCountryNameNX4) return false;
            else if (first.RateTableLineReferenceNX5 != second.RateTableLineReferenceNX5) return false;
            else if (first.CityorCountryNameNX5 != second.CityorCountryNameNX5) return false;
            else if (first.RateTableLineReferenceNX6 != second.RateTableLineReferenceNX6) return false;
            else if (first.CityorCountryNameNX6 != second.CityorCountryNameNX6) return false;
            else if (first.RateTableLineReferenceNX7 != second.RateTableLineReferenceNX7) return false;
            else if (first.CityorCountryNameNX7 != second.CityorCountryNameNX7) return false;
            else if (first.RateTableLineReferenceNX8 != second.RateTableLineReferenceNX8) return false;
            else if (first.CityorCountryNameNX8 != second.CityorCountryNameNX8) return false;
            else if (first.RateTableLineReferenceNX9 != second.RateTableLineReferenceNX9) return false;
            else if (first.CityorCountryNameNX9 != second.CityorCountryNameNX9) return false;
            else return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on each call, typed by this DTOBasic and by SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
