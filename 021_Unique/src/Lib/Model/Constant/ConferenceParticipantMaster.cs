/*
 * Names the ConferenceParticipantMaster table and its five columns, both as an ordered array (GUID
 * first, Location last) and as matching named constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConferenceParticipantMaster
	{
		public const string TableName = "ConferenceParticipantMaster";

		public static readonly string[] Fields = new string[] { "GUID", "Name", "Phone_Number", "Rank", "Location" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Name = "Name";
			public const string Phone_Number = "Phone_Number";
			public const string Rank = "Rank";
			public const string Location = "Location";
		}
	}
}
