/*
 * Reports whether two AttachFileType rows have equal GUID, Extension and Description; string
 * checks are case-sensitive ordinal comparisons.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.AttachFileType
{
	public class Compare
	{

		public static bool IsMatch( DTOBasic first, DTOBasic second ) 
		{
			//
			if( first.GUID != second.GUID ) return false;
			if( first.Extension != second.Extension ) return false;
			if( first.Description != second.Description ) return false;
			//
			return true;
		}//
		//
	}//
}
