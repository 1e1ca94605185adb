/*
 * Decides whether two CALTETIXProfile records hold identical values by comparing all 21 of their
 * fields in turn.
 */
namespace Unique.DTO.Table.CALTETIXProfile
{
	/// <summary>
	/// Field-by-field equality for two CALTETIXProfile records. GUID is included, so two rows with equal
	/// settings but different GUIDs do not match.
	/// </summary>
	public class Compare{
		/// <summary>
		/// The checks form one chain that returns false at the first field that differs, so later
		/// fields are not read, and true is reached only when all 21 comparisons pass. The chain
		/// covers every column that SchemaName names. A column added to the table needs a branch
		/// here too, or records that differ only in that column will compare as matching.
		/// </summary>
		public static bool IsMatch (DTOBasic first, DTOBasic second) {
			// Each comparison uses the != operator of that property's type, so how nulls and text
			// values compare depends on the property types declared in DTOBasic.
			if (first.GUID != second.GUID)
				return false;
			else if (first.SwitchGUID != second.SwitchGUID)
				return false;
			else if (first.CALTETIXProfileName != second.CALTETIXProfileName)
				return false;
			else if (first.CALTETIXProfileType != second.CALTETIXProfileType)
				return false;
			else if (first.CALTETIXProfileCallsAllowed != second.CALTETIXProfileCallsAllowed)
				return false;
			else if (first.CALTETIXProfileOutsideCallsAllowed != second.CALTETIXProfileOutsideCallsAllowed)
				return false;
			else if (first.CALTETIXProfileOutsideForwardAllowed != second.CALTETIXProfileOutsideForwardAllowed)
				return false;
			else if (first.CALTETIXProfileMaxNumberActiveCalls != second.CALTETIXProfileMaxNumberActiveCalls)
				return false;
			else if (first.CALTETIXProfileCallWaiting != second.CALTETIXProfileCallWaiting)
				return false;
			else if (first.CALTETIXProfileEnableCWCID != second.CALTETIXProfileEnableCWCID)
				return false;
			else if (first.CALTETIXProfileMaxPrecedence != second.CALTETIXProfileMaxPrecedence)
				return false;
			else if (first.CALTETIXProfilePreemptable != second.CALTETIXProfilePreemptable)
				return false;
			else if (first.CALTETIXProfileDIDCallerID != second.CALTETIXProfileDIDCallerID)
				return false;
			else if (first.CALTETIXProfileHoldPreemptedCalls != second.CALTETIXProfileHoldPreemptedCalls)
				return false;
			else if (first.CALTETIXProfileMonitorCallDetails != second.CALTETIXProfileMonitorCallDetails)
				return false;
			else if (first.CALTETIXProfileVideoAllowed != second.CALTETIXProfileVideoAllowed)
				return false;
			else if (first.CALTETIXProfileConfControlAllowed != second.CALTETIXProfileConfControlAllowed)
				return false;
			else if (first.CALTETIXProfileReceiveIntercomCalls != second.CALTETIXProfileReceiveIntercomCalls)
				return false;
			else if (first.CALTETIXProfileRecordAllowed != second.CALTETIXProfileRecordAllowed)
				return false;
			else if (first.CALTETIXProfilePlaybackAllowed != second.CALTETIXProfilePlaybackAllowed)
				return false;
			else if (first.CALTETIXProfileProvideRecordingIndication != second.CALTETIXProfileProvideRecordingIndication)
				return false;
			else
				return true;
		}
	}
}
