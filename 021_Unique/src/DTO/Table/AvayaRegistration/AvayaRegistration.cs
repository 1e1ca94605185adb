/*
 * Supplies a field-by-field equality check and a query helper for AvayaRegistration records.
 * IsMatch compares two DTOBasic instances property by property. Query inherits the table
 * operations of CommonTableQuery<DTOBasic>, and GetHelper adds an InstanceTableQuery paired with
 * SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.AvayaRegistration
{
    public partial class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, because the first comparison dereferences each of them.
        /// The result is true only when every listed property is equal under its type's !=
        /// operator.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Checks stop at the first differing property, so later properties are not read once a
            // mismatch is found.
            if (first.GUID != second.GUID) return false;
            if (first.RegistrationId != second.RegistrationId) return false;
            if (first.AvayaUserGuid != second.AvayaUserGuid) return false;
            if (first.Handle != second.Handle) return false;
            if (first.MACAddress != second.MACAddress) return false;
            if (first.IPAddress != second.IPAddress) return false;
            if (first.DeviceModel != second.DeviceModel) return false;
            if (first.DeviceType != second.DeviceType) return false;
            if (first.DeviceVendor != second.DeviceVendor) return false;
            if (first.PrimaryName != second.PrimaryName) return false;
            if (first.PrimaryRegistration != second.PrimaryRegistration) return false;
            if (first.SecondaryName != second.SecondaryName) return false;
            if (first.SecondaryRegistration != second.SecondaryRegistration) return false;
            if (first.AST != second.AST) return false;
            if (first.RegSetEnd != second.RegSetEnd) return false;
            if (first.ProductIDRelease != second.ProductIDRelease) return false;
            if (first.ServiceState != second.ServiceState) return false;
            if (first.SetMainGuid != second.SetMainGuid) return false;
            if (first.AvayaPhoneGuid != second.AvayaPhoneGuid) return false;
            return true;
        }
    }

    public partial class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Get TableHelper, Easier to retrieve partial columns
		/// </summary>
		/// <returns></returns>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// A new helper is built on each call, so callers never share one helper instance.
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}
}
