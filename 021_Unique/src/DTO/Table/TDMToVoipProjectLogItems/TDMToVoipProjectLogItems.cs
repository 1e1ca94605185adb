/*
 * Maps the TDMToVoipProjectLogItems table onto DTOBasic for both the reflection attributes and
 * NPoco, and adds a shallow Copy, a field-by-field IsMatch and a Query.GetHelper. The attributes
 * write table and column names as literals rather than taking them from constants, and each
 * property repeats its column name in both Column attributes.
 */
using System;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
////////////////////////////////////////////////////////////////////////////////
//** Table DTO Class definition for TDMToVoipProjectLogItems
namespace Unique.DTO.Table.TDMToVoipProjectLogItems
{
    /// <summary>
    /// The table name appears in both TableOrView and NPoco.TableName, and these two must stay
    /// identical, as must each pair of Column literals below.
    /// </summary>
    [Serializable]
    [TableOrView("TDMToVoipProjectLogItems")]
    [NPoco.TableName("TDMToVoipProjectLogItems")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey][Column("GUID")][NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column("SessionGuid")][NPoco.Column("SessionGuid")]
        public Guid SessionGuid { get; set; }
        /// <summary>
        /// ConversionStatus is a string here, unlike the byte column of the same name in
        /// TDMToVoipProjectItems, so values moved between the two need conversion.
        /// </summary>
        [Column("Conversion_Status")][NPoco.Column("Conversion_Status")]
        public string ConversionStatus { get; set; }
        [Column("Old_Number")][NPoco.Column("Old_Number")]
        public string OldNumber { get; set; }
        [Column("New_Number")][NPoco.Column("New_Number")]
        public string NewNumber { get; set; }
        [Column("Convert_To_Existing_VoIP_Number")][NPoco.Column("Convert_To_Existing_VoIP_Number")]
        public bool ConvertToExistingVoIPNumber { get; set; }
        [Column("Copy_Facilities")][NPoco.Column("Copy_Facilities")]
        public bool CopyFacilities { get; set; }
        [Column("Copy_Accounting")][NPoco.Column("Copy_Accounting")]
        public bool CopyAccounting { get; set; }
        [Column("Move_Equipment")][NPoco.Column("Move_Equipment")]
        public bool MoveEquipment { get; set; }
        /// <summary>
        /// Conversion_Time is a double, and IsMatch compares it with !=. A NaN here therefore never
        /// matches, even against another NaN, while 0.0 and -0.0 count as equal.
        /// </summary>
        [Column("Conversion_Time")][NPoco.Column("Conversion_Time")]
        public double ConversionTime { get; set; }
        [Column("Conversion_Notes")][NPoco.Column("Conversion_Notes")]
        public string ConversionNotes { get; set; }

        //// Clone
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
    }
    //// Implements Compare
    public class Compare
    {
        //// Is match
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // All eleven fields must be equal for true. The four strings compare ordinally, with
            // null equal only to null, and a null argument throws NullReferenceException on this
            // line.
            if (first.GUID != second.GUID) return false;
            else if (first.SessionGuid != second.SessionGuid) return false;
            else if (first.ConversionStatus != second.ConversionStatus) return false;
            else if (first.OldNumber != second.OldNumber) return false;
            else if (first.NewNumber != second.NewNumber) return false;
            else if (first.ConvertToExistingVoIPNumber != second.ConvertToExistingVoIPNumber) return false;
            else if (first.CopyFacilities != second.CopyFacilities) return false;
            else if (first.CopyAccounting != second.CopyAccounting) return false;
            else if (first.MoveEquipment != second.MoveEquipment) return false;
            else if (first.ConversionTime != second.ConversionTime) return false;
            else if (first.ConversionNotes != second.ConversionNotes) return false;
            else return true;
        }
    }
    //// Implements DAODataCommand
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        //// Get query helper
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
