/*
 * Maps rows of the BillingPeriodImportedTransfer table or view onto DTOBasic, one property per
 * column, each column tagged for both the Unique reflection layer (TableOrViewAttribute, Column)
 * and the NPoco mapper, so the two stay in step. Copy gives a duplicate record, Compare.IsMatch
 * decides whether two records hold the same values, and Query.GetHelper hands out a query helper
 * typed to this DTO. No state is shared between these types; each call works only on the objects
 * passed in or a newly created helper.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO
{
    namespace Table
    {
        namespace BillingPeriodImportedTransfer
        {
            // General Table/View definitions, these are used internally in DAT layer/implementation
            [TableOrViewAttribute("BillingPeriodImportedTransfer")]
            [NPoco.TableName("BillingPeriodImportedTransfer")]
            [NPoco.ExplicitColumns]
            [Serializable]
            public class DTOBasic :
                CoreBase.DTO.IDTOBase,
                CoreBase.DTO.GUIDField
            {
                /// <summary>
                /// Columns whose database name equals the property name use nameof, so renaming
                /// such a property also changes the column it maps to in both mappers.
                /// </summary>
                [Column(nameof(GUID))]
                [NPoco.Column(nameof(GUID))]
                public Guid GUID { get; set; }

                [Column(nameof(BillingRunGUID))]
                [NPoco.Column(nameof(BillingRunGUID))]
                public Guid BillingRunGUID { get; set; }

                [Column(nameof(OriginalChargeGUID))]
                [NPoco.Column(nameof(OriginalChargeGUID))]
                public Guid OriginalChargeGUID { get; set; }

                /// <summary>
                /// Columns with underscores in the database name use string literals instead, so
                /// the property may be renamed freely but the literal must keep matching the real
                /// column.
                /// </summary>
                [Column("Item_Number_or_Name")]
                [NPoco.Column("Item_Number_or_Name")]
                public string ItemNumberorName { get; set; }

                [Column("Call_Type")]
                [NPoco.Column("Call_Type")]
                public string CallType { get; set; }

                /// <summary>
                /// Cost is a plain decimal while the foreign-currency cost beside it is nullable,
                /// so only the latter can carry an absent value through this DTO.
                /// </summary>
                [Column(nameof(Cost))]
                [NPoco.Column(nameof(Cost))]
                public decimal Cost { get; set; }

                [Column("Foreign_Currency_Cost")]
                [NPoco.Column("Foreign_Currency_Cost")]
                public decimal? ForeignCurrencyCost { get; set; }

                /// <summary>
                /// Nullable DateTime; in IsMatch two nulls count as equal and a null against a
                /// value counts as different, and DateTime equality compares ticks only, not Kind.
                /// </summary>
                [Column("Charge_Date_and_Time")]
                [NPoco.Column("Charge_Date_and_Time")]
                public DateTime? ChargeDateandTime { get; set; }

                [Column("Called_Number")]
                [NPoco.Column("Called_Number")]
                public string CalledNumber { get; set; }

                [Column("Auth_Code")]
                [NPoco.Column("Auth_Code")]
                public string AuthCode { get; set; }

                [Column(nameof(Country))]
                [NPoco.Column(nameof(Country))]
                public string Country { get; set; }

                [Column(nameof(State))]
                [NPoco.Column(nameof(State))]
                public string State { get; set; }

                [Column(nameof(City))]
                [NPoco.Column(nameof(City))]
                public string City { get; set; }

                [Column("Duration_In_Seconds")]
                [NPoco.Column("Duration_In_Seconds")]
                public long? DurationInSeconds { get; set; }

                /// <summary>
                /// Stored as double, so IsMatch compares it exactly with no tolerance for rounding
                /// differences.
                /// </summary>
                [Column("Data_Usage_In_KB")]
                [NPoco.Column("Data_Usage_In_KB")]
                public double? DataUsageInKB { get; set; }

                /// <summary>
                /// The ten miscellaneous vendor columns are free-form strings; each has its own
                /// check in IsMatch, so adding an eleventh needs a matching line there.
                /// </summary>
                [Column("Vendor_Charge_Miscellaneous_1")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_1")]
                public string VendorChargeMiscellaneous1 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_2")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_2")]
                public string VendorChargeMiscellaneous2 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_3")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_3")]
                public string VendorChargeMiscellaneous3 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_4")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_4")]
                public string VendorChargeMiscellaneous4 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_5")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_5")]
                public string VendorChargeMiscellaneous5 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_6")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_6")]
                public string VendorChargeMiscellaneous6 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_7")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_7")]
                public string VendorChargeMiscellaneous7 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_8")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_8")]
                public string VendorChargeMiscellaneous8 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_9")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_9")]
                public string VendorChargeMiscellaneous9 { get; set; }

                [Column("Vendor_Charge_Miscellaneous_10")]
                [NPoco.Column("Vendor_Charge_Miscellaneous_10")]
                public string VendorChargeMiscellaneous10 { get; set; }

                /// <summary>
                /// MemberwiseClone makes a shallow copy, but every property here is a value type, a
                /// nullable value type or an immutable string, so changing the copy never alters
                /// the source.
                /// </summary>
                public DTOBasic Copy()
                {
                    return (DTOBasic)this.MemberwiseClone();
                }
            }

            public class Compare
            {
                /// <summary>
                /// Walks all 25 properties in declaration order and returns false at the first
                /// difference, true only when every one matches; a null first or second argument
                /// throws NullReferenceException at the first comparison.
                /// </summary>
                public static bool IsMatch(
                    DTOBasic first,
                    DTOBasic second)
                {
                    if (first.GUID != second.GUID) return false;
                    if (first.BillingRunGUID != second.BillingRunGUID) return false;
                    if (first.OriginalChargeGUID != second.OriginalChargeGUID) return false;
                    // String == compares by value, ordinal and case-sensitive, so "Usage" and
                    // "usage" differ, and null matches only null.
                    if (first.ItemNumberorName != second.ItemNumberorName) return false;
                    if (first.CallType != second.CallType) return false;
                    // Decimal equality ignores trailing zeros, so 1.0m and 1.00m count as the same
                    // cost.
                    if (first.Cost != second.Cost) return false;
                    if (first.ForeignCurrencyCost != second.ForeignCurrencyCost) return false;
                    if (first.ChargeDateandTime != second.ChargeDateandTime) return false;
                    if (first.CalledNumber != second.CalledNumber) return false;
                    if (first.AuthCode != second.AuthCode) return false;
                    if (first.Country != second.Country) return false;
                    if (first.State != second.State) return false;
                    if (first.City != second.City) return false;
                    if (first.DurationInSeconds != second.DurationInSeconds) return false;
                    if (first.DataUsageInKB != second.DataUsageInKB) return false;
                    if (first.VendorChargeMiscellaneous1 != second.VendorChargeMiscellaneous1) return false;
                    if (first.VendorChargeMiscellaneous2 != second.VendorChargeMiscellaneous2) return false;
                    if (first.VendorChargeMiscellaneous3 != second.VendorChargeMiscellaneous3) return false;
                    if (first.VendorChargeMiscellaneous4 != second.VendorChargeMiscellaneous4) return false;
                    if (first.VendorChargeMiscellaneous5 != second.VendorChargeMiscellaneous5) return false;
                    if (first.VendorChargeMiscellaneous6 != second.VendorChargeMiscellaneous6) return false;
                    if (first.VendorChargeMiscellaneous7 != second.VendorChargeMiscellaneous7) return false;
                    if (first.VendorChargeMiscellaneous8 != second.VendorChargeMiscellaneous8) return false;
                    if (first.VendorChargeMiscellaneous9 != second.VendorChargeMiscellaneous9) return false;
                    if (first.VendorChargeMiscellaneous10 != second.VendorChargeMiscellaneous10) return false;

                    return true;
                }
            }

            public class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
            {
                /// <summary>
                /// Builds a new InstanceTableQuery on every call, so callers never share one helper
                /// instance between them.
                /// </summary>
                public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
                {
                    return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
                }
            }
        }
    }
}
