/*
 * Extends IVendorChargeSchemaBase with a tariff, an auth code, a called number, city, state and
 * country, data usage, duration and ten numbered miscellaneous members, all taking
 * includeTableName.
 */
namespace Unique.CAIRS.Common.Schema.Interfaces
{
    public interface IVendorCallSchemaBase : IVendorChargeSchemaBase
    {
        string FnTariff(bool includeTableName = false);

        string FnAuthCode(bool includeTableName = false);

        string FnCalledNumber(bool includeTableName = false);

        string FnCity(bool includeTableName = false);

        string FnState(bool includeTableName = false);

        string FnCountry(bool includeTableName = false);

        /// <summary>
        /// The member names carry the units, kilobytes here and seconds on the next line.
        /// </summary>
        string FnDataUsageInKB(bool includeTableName = false);

        string FnDurationInSeconds(bool includeTableName = false);

        /// <summary>
        /// The ten miscellaneous members, numbered 1 to 10, have no indexed accessor, so each is
        /// reached by its own name.
        /// </summary>
        string FnVendorCallMiscellaneous1(bool includeTableName = false);

        string FnVendorCallMiscellaneous2(bool includeTableName = false);

        string FnVendorCallMiscellaneous3(bool includeTableName = false);

        string FnVendorCallMiscellaneous4(bool includeTableName = false);

        string FnVendorCallMiscellaneous5(bool includeTableName = false);

        string FnVendorCallMiscellaneous6(bool includeTableName = false);

        string FnVendorCallMiscellaneous7(bool includeTableName = false);

        string FnVendorCallMiscellaneous8(bool includeTableName = false);

        string FnVendorCallMiscellaneous9(bool includeTableName = false);

        string FnVendorCallMiscellaneous10(bool includeTableName = false);
    }
}
