/*
 * Decides whether two job email rows match by comparing, in turn, the key, the main job GUID, the
 * contact name, the email address, both contact numbers and five misc fields.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PreventiveMaintenanceJobEmail
{
	public class Compare
	{		
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Compare the PK first
			if (first.GUID != second.GUID)
				return false;
			// This table reaches its job through PreventiveMaintenanceJobMainGUID, not the
			// PreventiveMaintenanceJobGUID used by the association tables.
			if (first.PreventiveMaintenanceJobMainGUID != second.PreventiveMaintenanceJobMainGUID)
				return false;
			if (first.ContactName != second.ContactName)
				return false;
			if (first.EmailAddress != second.EmailAddress)
				return false;
			if (first.ContactPrimaryNumber != second.ContactPrimaryNumber)
				return false;
			if (first.ContactAlternateNumber != second.ContactAlternateNumber)
				return false;
			if (first.PreventiveMaintenanceJobEmailMisc1 != second.PreventiveMaintenanceJobEmailMisc1)
				return false;
			if (first.PreventiveMaintenanceJobEmailMisc2 != second.PreventiveMaintenanceJobEmailMisc2)
				return false;
			if (first.PreventiveMaintenanceJobEmailMisc3 != second.PreventiveMaintenanceJobEmailMisc3)
				return false;
			if (first.PreventiveMaintenanceJobEmailMisc4 != second.PreventiveMaintenanceJobEmailMisc4)
				return false;
			if (first.PreventiveMaintenanceJobEmailMisc5 != second.PreventiveMaintenanceJobEmailMisc5)
				return false;

			// Reached only when all eleven compared properties are equal; a null argument throws
			// on its first property access instead.
			return true;
		}
	}
}
