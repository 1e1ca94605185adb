/*
 * Maps one CALTETIXTelephonyArea row to a serializable object, with DtoReflection and NPoco
 * attributes naming the same table, GUID key and columns. Copy returns a detached duplicate.
 */
namespace Unique.DTO.Table.CALTETIXTelephonyArea
{
    using Unique.CoreBase.DTO;
    using Poco = Unique.Lib.NPoco;
    using DtoReflection = Unique.Utilities.DTO.Reflection;
    using System;

    /// <summary>
    /// ExplicitColumns limits NPoco to properties with a Poco.Column attribute, so a property added
    /// without one is neither read nor written.
    /// </summary>
    [Serializable, DtoReflection.TableOrView("CALTETIXTelephonyArea"), Poco.TableName("CALTETIXTelephonyArea"), Poco.PrimaryKey("GUID"), Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
    {
        [DtoReflection.Column("GUID"), DtoReflection.PrimaryKey, Poco.Column("GUID")]
        public Guid GUID { get; set; }

        [DtoReflection.Column("SwitchGUID"), Poco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        [DtoReflection.Column("CALTETIX_Telephony_Area_Name"), Poco.Column("CALTETIX_Telephony_Area_Name")]
        public string CALTETIXTelephonyAreaName { get; set; }

        /// <summary>
        /// The code and number columns are strings, so their text is kept exactly as given, leading
        /// zeros included, and no format is checked.
        /// </summary>
        [DtoReflection.Column("CALTETIX_Telephony_Area_Country_Code"), Poco.Column("CALTETIX_Telephony_Area_Country_Code")]
        public string CALTETIXTelephonyAreaCountryCode { get; set; }

        [DtoReflection.Column("CALTETIX_Telephony_Area_Area_Code"), Poco.Column("CALTETIX_Telephony_Area_Area_Code")]
        public string CALTETIXTelephonyAreaAreaCode { get; set; }

        [DtoReflection.Column("CALTETIX_Telephony_Area_Pbx_Number"), Poco.Column("CALTETIX_Telephony_Area_Pbx_Number")]
        public string CALTETIXTelephonyAreaPbxNumber { get; set; }

        [DtoReflection.Column("CALTETIX_Telephony_Area_Default_PSTN_Service"), Poco.Column("CALTETIX_Telephony_Area_Default_PSTN_Service")]
        public string CALTETIXTelephonyAreaDefaultPSTNService { get; set; }

        /// <summary>
        /// Country default and system default are separate bool columns; setting one does not
        /// change the other.
        /// </summary>
        [DtoReflection.Column("CALTETIX_Telephony_Area_Country_Default"), Poco.Column("CALTETIX_Telephony_Area_Country_Default")]
        public bool CALTETIXTelephonyAreaCountryDefault { get; set; }

        [DtoReflection.Column("CALTETIX_Telephony_Area_System_Default"), Poco.Column("CALTETIX_Telephony_Area_System_Default")]
        public bool CALTETIXTelephonyAreaSystemDefault { get; set; }

        /// <summary>
        /// A shallow copy; every property is a Guid, bool or string, so changes to the copy stay
        /// off the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }
}
