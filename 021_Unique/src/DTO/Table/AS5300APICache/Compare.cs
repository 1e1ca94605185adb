/*
 * Decides whether two cache rows hold the same values by checking each column in turn; the first
 * difference returns false, otherwise true.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.AS5300APICache
{
	public class Compare
	{

		public static bool IsMatch( DTOBasic first, DTOBasic second ) 
		{
			//
			if( first.GUID != second.GUID ) return false;
			if( first.LastSyncTime != second.LastSyncTime ) return false;
			if( first.JSONObjectData != second.JSONObjectData ) return false;
			if( first.LastCompareTime != second.LastCompareTime ) return false;
			//
			return true;
		}//
		//
	}//
}
