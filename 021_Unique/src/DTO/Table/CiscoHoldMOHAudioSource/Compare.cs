
// 単一表ユーティリティクラスを合成した DTO ソースです

namespace Unique.DTO.Table.CiscoHoldMOHAudioSource
{
   public class Compare
    {
        /// <summary>
        /// Checks GUID, then SwitchGUID, then HoldMOHAudioSource, and stops at the first mismatch.
        /// The string comparison is case-sensitive, and a null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID)
				return false;
			if (first.SwitchGUID != second.SwitchGUID)
				return false;
			if (first.HoldMOHAudioSource != second.HoldMOHAudioSource)
				return false;
            return true;  
        }
    }    // end of Compare
}
