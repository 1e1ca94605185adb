/*
 * Maps one NumberPlanDataSync row to an object: a key, a sync-project GUID, processing and record
 * state bytes and a status string, followed by number-plan values each stored twice, once plain
 * and once in a column ending _CAIRS. Every property carries both a plain Column attribute and a
 * Unique.Lib.NPoco Column attribute naming the same column, and Copy gives a shallow clone.
 * Compare.IsMatch reads every one of these properties, so a new column needs a matching check
 * there.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.NumberPlanDataSync
{
    /// <summary>
    /// ExplicitColumns in NPoco maps only properties marked with its Column attribute, so NPoco
    /// does not read or write a new property that lacks that attribute.
    /// </summary>
    [Serializable]
    [TableOrView("NumberPlanDataSync")]
    [Unique.Lib.NPoco.TableName("NumberPlanDataSync")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The primary key is declared twice, by PrimaryKey on the property and by the class-level
        /// NPoco attribute naming GUID, and both must stay in step.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column("SyncProjectGUID")]
        [Unique.Lib.NPoco.Column("SyncProjectGUID")]
        public Guid SyncProjectGUID { get; set; }
        /// <summary>
        /// ProcessingState and RecordState are non-nullable bytes limited to 0 to 255, unlike the
        /// nullable plan values below.
        /// </summary>
        [Column("Processing_State")]
        [Unique.Lib.NPoco.Column("Processing_State")]
        public byte ProcessingState { get; set; }
        [Column("Record_State")]
        [Unique.Lib.NPoco.Column("Record_State")]
        public byte RecordState { get; set; }
        [Column("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public string Status { get; set; }

        /// <summary>
        /// From here on properties come in pairs, where the plain one and its CAIRS twin share a
        /// type, and every value-typed one is nullable so a missing value stays null instead of
        /// becoming zero or Guid.Empty.
        /// </summary>
        [Column("NumberPlanMainGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanMainGUID")]
        public Guid? NumberPlanMainGUID { get; set; }
        [Column("NumberPlanMainGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("NumberPlanMainGUID_CAIRS")]
        public Guid? NumberPlanMainGUIDCAIRS { get; set; }
        /// <summary>
        /// Column names use underscores (Number_Plan_Name) while property names drop them, and the
        /// CAIRS suffix is joined with an underscore in the column but not in the property.
        /// </summary>
        [Column("Number_Plan_Name")]
        [Unique.Lib.NPoco.Column("Number_Plan_Name")]
        public string NumberPlanName { get; set; }
        [Column("Number_Plan_Name_CAIRS")]
        [Unique.Lib.NPoco.Column("Number_Plan_Name_CAIRS")]
        public string NumberPlanNameCAIRS { get; set; }
        [Column("Number_Plan_Type")]
        [Unique.Lib.NPoco.Column("Number_Plan_Type")]
        public byte? NumberPlanType { get; set; }
        [Column("Number_Plan_Type_CAIRS")]
        [Unique.Lib.NPoco.Column("Number_Plan_Type_CAIRS")]
        public byte? NumberPlanTypeCAIRS { get; set; }
        [Column("PrimaryBillingSiteGUID")]
        [Unique.Lib.NPoco.Column("PrimaryBillingSiteGUID")]
        public Guid? PrimaryBillingSiteGUID { get; set; }
        [Column("PrimaryBillingSiteGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("PrimaryBillingSiteGUID_CAIRS")]
        public Guid? PrimaryBillingSiteGUIDCAIRS { get; set; }
        [Column("Dial_Length")]
        [Unique.Lib.NPoco.Column("Dial_Length")]
        public byte? DialLength { get; set; }
        [Column("Dial_Length_CAIRS")]
        [Unique.Lib.NPoco.Column("Dial_Length_CAIRS")]
        public byte? DialLengthCAIRS { get; set; }
        [Column("Country_Code")]
        [Unique.Lib.NPoco.Column("Country_Code")]
        public string CountryCode { get; set; }
        [Column("Country_Code_CAIRS")]
        [Unique.Lib.NPoco.Column("Country_Code_CAIRS")]
        public string CountryCodeCAIRS { get; set; }
        [Column("Area_Code")]
        [Unique.Lib.NPoco.Column("Area_Code")]
        public string AreaCode { get; set; }
        [Column("Area_Code_CAIRS")]
        [Unique.Lib.NPoco.Column("Area_Code_CAIRS")]
        public string AreaCodeCAIRS { get; set; }
        [Column("Directory_Number_Mask")]
        [Unique.Lib.NPoco.Column("Directory_Number_Mask")]
        public string DirectoryNumberMask { get; set; }
        [Column("Directory_Number_Mask_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Number_Mask_CAIRS")]
        public string DirectoryNumberMaskCAIRS { get; set; }
        [Column("DSN_Exchange")]
        [Unique.Lib.NPoco.Column("DSN_Exchange")]
        public string DSNExchange { get; set; }
        [Column("DSN_Exchange_CAIRS")]
        [Unique.Lib.NPoco.Column("DSN_Exchange_CAIRS")]
        public string DSNExchangeCAIRS { get; set; }
        /// <summary>
        /// This is int? rather than byte, so the month count is not capped at 255.
        /// </summary>
        [Column("Months_Before_Reuse")]
        [Unique.Lib.NPoco.Column("Months_Before_Reuse")]
        public int? MonthsBeforeReuse { get; set; }
        [Column("Months_Before_Reuse_CAIRS")]
        [Unique.Lib.NPoco.Column("Months_Before_Reuse_CAIRS")]
        public int? MonthsBeforeReuseCAIRS { get; set; }
        /// <summary>
        /// A nullable Boolean allows three states: true, false and no value.
        /// </summary>
        [Column("Official")]
        [Unique.Lib.NPoco.Column("Official")]
        public Boolean? Official { get; set; }
        [Column("Official_CAIRS")]
        [Unique.Lib.NPoco.Column("Official_CAIRS")]
        public Boolean? OfficialCAIRS { get; set; }
        [Column("Cairs_Prefix")]
        [Unique.Lib.NPoco.Column("Cairs_Prefix")]
        public string CairsPrefix { get; set; }
        [Column("Cairs_Prefix_CAIRS")]
        [Unique.Lib.NPoco.Column("Cairs_Prefix_CAIRS")]
        public string CairsPrefixCAIRS { get; set; }
        [Column("Switch_Prefix")]
        [Unique.Lib.NPoco.Column("Switch_Prefix")]
        public string SwitchPrefix { get; set; }
        [Column("Switch_Prefix_CAIRS")]
        [Unique.Lib.NPoco.Column("Switch_Prefix_CAIRS")]
        public string SwitchPrefixCAIRS { get; set; }
        /// <summary>
        /// Like the other byte? values, this ranges from 0 to 255 when present.
        /// </summary>
        [Column("Base_Digits")]
        [Unique.Lib.NPoco.Column("Base_Digits")]
        public byte? BaseDigits { get; set; }
        [Column("Base_Digits_CAIRS")]
        [Unique.Lib.NPoco.Column("Base_Digits_CAIRS")]
        public byte? BaseDigitsCAIRS { get; set; }
        [Column("Interface_911_Prefix")]
        [Unique.Lib.NPoco.Column("Interface_911_Prefix")]
        public string Interface911Prefix { get; set; }
        [Column("Interface_911_Prefix_CAIRS")]
        [Unique.Lib.NPoco.Column("Interface_911_Prefix_CAIRS")]
        public string Interface911PrefixCAIRS { get; set; }
        [Column("Standard_Directory_Link_Option")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Link_Option")]
        public byte? StandardDirectoryLinkOption { get; set; }
        [Column("Standard_Directory_Link_Option_CAIRS")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Link_Option_CAIRS")]
        public byte? StandardDirectoryLinkOptionCAIRS { get; set; }
        [Column("Standard_Directory_Prefix")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Prefix")]
        public string StandardDirectoryPrefix { get; set; }
        [Column("Standard_Directory_Prefix_CAIRS")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Prefix_CAIRS")]
        public string StandardDirectoryPrefixCAIRS { get; set; }
        #region Copy
        /// <summary>
        /// MemberwiseClone copies each property value, and all of them are value types, nullables
        /// or immutable strings, so editing the copy leaves the original untouched.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }



}
