namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ProfileSwitchScriptAssoc.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ProfileSwitchScriptAssoc
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "Profile_Switch_Script_Association";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ProfileGUID, Field.SwitchGUID, Field.ScriptGUID };
	
		/// <summary>
		/// Column names of ProfileSwitchScriptAssoc. This repeats the SwitchGUID string of
		/// ProfileSwitchAssoc and adds ScriptGUID. Fields puts ProfileGUID, SwitchGUID and
		/// ScriptGUID after GUID.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProfileGUID = "ProfileGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string ScriptGUID = "ScriptGUID";
		}
	}
}
