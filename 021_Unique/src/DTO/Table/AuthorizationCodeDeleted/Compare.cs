/*
 * Checks two AuthorizationCodeDeleted rows column by column and returns false at the first
 * difference; neither argument may be null, since each field is read without a check.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.AuthorizationCodeDeleted
{
	public class Compare
	{

		public static bool IsMatch( DTOBasic first, DTOBasic second ) 
		{
			//
			if( first.GUID != second.GUID ) return false;
			// String fields compare by ordinal value, so codes differing only in letter case or
			// trailing spaces count as different.
			if( first.AuthorizationCode != second.AuthorizationCode ) return false;
			if( first.SwitchName != second.SwitchName ) return false;
			if( first.AccountNumber != second.AccountNumber ) return false;
			if( first.Organization != second.Organization ) return false;
			if( first.Subscriber != second.Subscriber ) return false;
			if( first.ClassOfServiceName != second.ClassOfServiceName ) return false;
			if( first.ClassOfRestrictionName != second.ClassOfRestrictionName ) return false;
			if( first.ClassOfService != second.ClassOfService ) return false;
			if( first.ClassOfRestriction != second.ClassOfRestriction ) return false;
			// Nullable fields such as MonthsBeforeReuse use lifted equality: null equals null, and
			// null against 0 is a mismatch.
			if( first.MonthsBeforeReuse != second.MonthsBeforeReuse ) return false;
			if( first.ExpirationDate != second.ExpirationDate ) return false;
			if( first.Miscellaneous1 != second.Miscellaneous1 ) return false;
			if( first.Miscellaneous2 != second.Miscellaneous2 ) return false;
			if( first.Miscellaneous3 != second.Miscellaneous3 ) return false;
			if( first.Miscellaneous4 != second.Miscellaneous4 ) return false;
			if( first.Miscellaneous5 != second.Miscellaneous5 ) return false;
			if( first.SentToSwitch != second.SentToSwitch ) return false;
			if( first.WithdrawFromSwitch != second.WithdrawFromSwitch ) return false;
			if( first.UserName != second.UserName ) return false;
			// DateTime equality compares ticks only, so equal tick counts with different Kind
			// still match, while any tick difference does not.
			if( first.DeleteDate != second.DeleteDate ) return false;
			//
			return true;
		}//
		//
	}//
}
