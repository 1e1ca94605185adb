/*
 * Decides whether two Circuit rows hold identical values by comparing 53 fields one after another
 * and stopping at the first difference. The fields are checked in the same order as the columns
 * listed in the Circuit SchemaName, with Official after the tenth misc field and Notes after the
 * twentieth.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Reflection; 

namespace Unique.DTO.Table.Circuit

{
    /// <summary>
    /// The class has no state, and its one method is static.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, because the first step reads first.GUID and a null
        /// argument throws NullReferenceException. Each check uses the != operator of the field's
        /// type and returns false as soon as one field differs, so later fields are not read once a
        /// mismatch is found.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			// The key is compared first, so two rows with equal data but different GUIDs never
			// match; to detect changes, compare two instances of the same row.
			if (first.GUID != second.GUID) return false;
			
		if (first.CircuitName != second.CircuitName) return false;
			
		if (first.CircuitTypeGUID != second.CircuitTypeGUID) return false;
			
		if (first.SiteGUID != second.SiteGUID) return false;
			
		if (first.OrganizationGUID != second.OrganizationGUID) return false;
			
		if (first.SubscriberGUID != second.SubscriberGUID) return false;
			
		if (first.TCOGuid != second.TCOGuid) return false;
			
		if (first.CircuitDescription != second.CircuitDescription) return false;
			
		if (first.DefaultNeededPaths != second.DefaultNeededPaths) return false;
			
		if (first.TroubleRestorationPriority != second.TroubleRestorationPriority) return false;
			
		if (first.Bandwidth != second.Bandwidth) return false;
			
		if (first.CircuitMisc1 != second.CircuitMisc1) return false;
			
		if (first.CircuitMisc2 != second.CircuitMisc2) return false;
			
		if (first.CircuitMisc3 != second.CircuitMisc3) return false;
			
		if (first.CircuitMisc4 != second.CircuitMisc4) return false;
			
		if (first.CircuitMisc5 != second.CircuitMisc5) return false;
			
		if (first.CircuitMisc6 != second.CircuitMisc6) return false;
			
		if (first.CircuitMisc7 != second.CircuitMisc7) return false;
			
		if (first.CircuitMisc8 != second.CircuitMisc8) return false;
			
		if (first.CircuitMisc9 != second.CircuitMisc9) return false;
			
		if (first.CircuitMisc10 != second.CircuitMisc10) return false;
			
		// Official sits between the tenth and eleventh misc fields, mirroring the column order in
		// SchemaName.
		if (first.Official != second.Official) return false;
			
		if (first.CircuitMisc11 != second.CircuitMisc11) return false;
			
		if (first.CircuitMisc12 != second.CircuitMisc12) return false;
			
		if (first.CircuitMisc13 != second.CircuitMisc13) return false;
			
		if (first.CircuitMisc14 != second.CircuitMisc14) return false;
			
		if (first.CircuitMisc15 != second.CircuitMisc15) return false;
			
		if (first.CircuitMisc16 != second.CircuitMisc16) return false;
			
		if (first.CircuitMisc17 != second.CircuitMisc17) return false;
			
		if (first.CircuitMisc18 != second.CircuitMisc18) return false;
			
		if (first.CircuitMisc19 != second.CircuitMisc19) return false;
			
		if (first.CircuitMisc20 != second.CircuitMisc20) return false;
			
		// Notes likewise sits between misc fields 20 and 21.
		if (first.Notes != second.Notes) return false;
			
		if (first.CircuitMisc21 != second.CircuitMisc21) return false;
			
		if (first.CircuitMisc22 != second.CircuitMisc22) return false;
			
		if (first.CircuitMisc23 != second.CircuitMisc23) return false;
			
		if (first.CircuitMisc24 != second.CircuitMisc24) return false;
			
		if (first.CircuitMisc25 != second.CircuitMisc25) return false;
			
		if (first.CircuitMisc26 != second.CircuitMisc26) return false;
			
		if (first.CircuitMisc27 != second.CircuitMisc27) return false;
			
		if (first.CircuitMisc28 != second.CircuitMisc28) return false;
			
		if (first.CircuitMisc29 != second.CircuitMisc29) return false;
			
		if (first.CircuitMisc30 != second.CircuitMisc30) return false;
			
		if (first.CircuitMisc31 != second.CircuitMisc31) return false;
			
		if (first.CircuitMisc32 != second.CircuitMisc32) return false;
			
		if (first.CircuitMisc33 != second.CircuitMisc33) return false;
			
		if (first.CircuitMisc34 != second.CircuitMisc34) return false;
			
		if (first.CircuitMisc35 != second.CircuitMisc35) return false;
			
		if (first.CircuitMisc36 != second.CircuitMisc36) return false;
			
		if (first.CircuitMisc37 != second.CircuitMisc37) return false;
			
		if (first.CircuitMisc38 != second.CircuitMisc38) return false;
			
		if (first.CircuitMisc39 != second.CircuitMisc39) return false;
			
		if (first.CircuitMisc40 != second.CircuitMisc40) return false;
			
            // This is reached only when all 53 checks found equal values.
            return true;
        }
    }
}
