/*
 * Maps a row of StandardSetTemplateCiscoPhoneDeviceInformationGroup, the widest child record of
 * StandardSetTemplateCiscoPhone. Each column is a private field behind a property whose setter
 * stores the value and passes the property's own name to MarkColumnModified. ExplicitColumns with
 * unnamed [Column] tags maps by property name, so renaming a property also means changing that
 * literal and the database column. Strings hold names of other configuration items, nullable bools
 * hold on/off flags and nullable bytes hold coded options; in each case null means no stored
 * value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
	/// <summary>
	/// GUID is the primary key and the database does not generate it, so inserts rely on the value
	/// set in the constructor.
	/// </summary>
	[Serializable]
	[TableName("StandardSetTemplateCiscoPhoneDeviceInformationGroup"), PrimaryKey("GUID", AutoIncrement = false), ExplicitColumns, DisplayModel]
	public class StandardSetTemplateCiscoPhoneDeviceInformationGroup : CairsDBRecord<StandardSetTemplateCiscoPhoneDeviceInformationGroup>
	{
		/// <summary>
		/// This is the navigation property to the parent phone template. Ignore keeps it out of
		/// SQL, and this class never fills it or compares it with
		/// StandardSetTemplateCiscoPhoneGUID, so the two can differ if only one is changed.
		/// </summary>
		[ForeignKey(SourceColumn = "StandardSetTemplateCiscoPhoneGUID", TargetTable = "StandardSetTemplateCiscoPhone", TargetColumn = "GUID"), Ignore]
		public StandardSetTemplateCiscoPhone StandardSetTemplateCiscoPhoneRecord { get; set; }


		public StandardSetTemplateCiscoPhoneDeviceInformationGroup()
		{
			// Guid.NewGuid gives each instance a distinct key. Because the assignment runs through
			// the GUID setter, a new record has already reported GUID to MarkColumnModified.
			GUID = Guid.NewGuid();
		}


		private System.Guid _GUID;
		[Column] public System.Guid GUID { get { return _GUID; } set { _GUID = value; MarkColumnModified("GUID"); } }

		private System.Guid _StandardSetTemplateCiscoPhoneGUID;
		/// <summary>
		/// This links to StandardSetTemplateCiscoPhone.GUID. The constructor does not set it, so a
		/// caller assigns it to attach this group to a phone template.
		/// </summary>
		[Column] public System.Guid StandardSetTemplateCiscoPhoneGUID { get { return _StandardSetTemplateCiscoPhoneGUID; } set { _StandardSetTemplateCiscoPhoneGUID = value; MarkColumnModified("StandardSetTemplateCiscoPhoneGUID"); } }

		private bool? _Device_Is_Enabled;
		/// <summary>
		/// This column is nullable, so null, true and false are three distinct stored states, and
		/// code that reads it has to handle null as well as the bool values.
		/// </summary>
		[Column] public bool? Device_Is_Enabled { get { return _Device_Is_Enabled; } set { _Device_Is_Enabled = value; MarkColumnModified("Device_Is_Enabled"); } }

		private bool? _Device_Is_Trusted;
		[Column] public bool? Device_Is_Trusted { get { return _Device_Is_Trusted; } set { _Device_Is_Trusted = value; MarkColumnModified("Device_Is_Trusted"); } }

		private string _Description;
		[Column] public string Description { get { return _Description; } set { _Description = value; MarkColumnModified("Description"); } }

		private string _Device_Pool;
		[Column] public string Device_Pool { get { return _Device_Pool; } set { _Device_Pool = value; MarkColumnModified("Device_Pool"); } }

		private string _Common_Device_Configuration;
		[Column] public string Common_Device_Configuration { get { return _Common_Device_Configuration; } set { _Common_Device_Configuration = value; MarkColumnModified("Common_Device_Configuration"); } }

		private string _Softkey_Template;
		[Column] public string Softkey_Template { get { return _Softkey_Template; } set { _Softkey_Template = value; MarkColumnModified("Softkey_Template"); } }

		private string _Common_Phone_Profile;
		[Column] public string Common_Phone_Profile { get { return _Common_Phone_Profile; } set { _Common_Phone_Profile = value; MarkColumnModified("Common_Phone_Profile"); } }

		private string _Calling_Search_Space;
		[Column] public string Calling_Search_Space { get { return _Calling_Search_Space; } set { _Calling_Search_Space = value; MarkColumnModified("Calling_Search_Space"); } }

		private string _AAR_Calling_Search_Space;
		[Column] public string AAR_Calling_Search_Space { get { return _AAR_Calling_Search_Space; } set { _AAR_Calling_Search_Space = value; MarkColumnModified("AAR_Calling_Search_Space"); } }

		private string _Media_Resource_Group_List;
		[Column] public string Media_Resource_Group_List { get { return _Media_Resource_Group_List; } set { _Media_Resource_Group_List = value; MarkColumnModified("Media_Resource_Group_List"); } }

		private string _User_Hold_MOH_Audio_Source;
		[Column] public string User_Hold_MOH_Audio_Source { get { return _User_Hold_MOH_Audio_Source; } set { _User_Hold_MOH_Audio_Source = value; MarkColumnModified("User_Hold_MOH_Audio_Source"); } }

		private string _Network_Hold_MOH_Audio_Source;
		[Column] public string Network_Hold_MOH_Audio_Source { get { return _Network_Hold_MOH_Audio_Source; } set { _Network_Hold_MOH_Audio_Source = value; MarkColumnModified("Network_Hold_MOH_Audio_Source"); } }

		private string _Location;
		[Column] public string Location { get { return _Location; } set { _Location = value; MarkColumnModified("Location"); } }

		private string _AAR_Group;
		[Column] public string AAR_Group { get { return _AAR_Group; } set { _AAR_Group = value; MarkColumnModified("AAR_Group"); } }

		private string _User_Locale;
		[Column] public string User_Locale { get { return _User_Locale; } set { _User_Locale = value; MarkColumnModified("User_Locale"); } }

		private string _Network_Locale;
		[Column] public string Network_Locale { get { return _Network_Locale; } set { _Network_Locale = value; MarkColumnModified("Network_Locale"); } }

		private byte? _Built_In_Bridge;
		/// <summary>
		/// Built_In_Bridge, Privacy, Device_Mobility_Mode and the other byte? columns store numeric
		/// option codes. This class accepts any byte or null and leaves the meaning of each code to
		/// other code.
		/// </summary>
		[Column] public byte? Built_In_Bridge { get { return _Built_In_Bridge; } set { _Built_In_Bridge = value; MarkColumnModified("Built_In_Bridge"); } }

		private byte? _Privacy;
		[Column] public byte? Privacy { get { return _Privacy; } set { _Privacy = value; MarkColumnModified("Privacy"); } }

		private byte? _Device_Mobility_Mode;
		[Column] public byte? Device_Mobility_Mode { get { return _Device_Mobility_Mode; } set { _Device_Mobility_Mode = value; MarkColumnModified("Device_Mobility_Mode"); } }

		private byte? _Owner;
		/// <summary>
		/// Owner is a byte? code, while Owner_User_Id is a separate string column. Setting one does
		/// not touch the other, and each is marked modified on its own.
		/// </summary>
		[Column] public byte? Owner { get { return _Owner; } set { _Owner = value; MarkColumnModified("Owner"); } }

		private string _Owner_User_Id;
		[Column] public string Owner_User_Id { get { return _Owner_User_Id; } set { _Owner_User_Id = value; MarkColumnModified("Owner_User_Id"); } }

		private byte? _Phone_Personalization;
		[Column] public byte? Phone_Personalization { get { return _Phone_Personalization; } set { _Phone_Personalization = value; MarkColumnModified("Phone_Personalization"); } }

		private string _Services_Provisioning;
		[Column] public string Services_Provisioning { get { return _Services_Provisioning; } set { _Services_Provisioning = value; MarkColumnModified("Services_Provisioning"); } }

		private string _Phone_Load_Name;
		[Column] public string Phone_Load_Name { get { return _Phone_Load_Name; } set { _Phone_Load_Name = value; MarkColumnModified("Phone_Load_Name"); } }

		private string _Single_Button_Barge;
		/// <summary>
		/// Single_Button_Barge is a string, unlike the byte? codes of Built_In_Bridge and
		/// Join_Across_Lines, so its values are text and are not limited to a byte range.
		/// </summary>
		[Column] public string Single_Button_Barge { get { return _Single_Button_Barge; } set { _Single_Button_Barge = value; MarkColumnModified("Single_Button_Barge"); } }

		private byte? _Join_Across_Lines;
		[Column] public byte? Join_Across_Lines { get { return _Join_Across_Lines; } set { _Join_Across_Lines = value; MarkColumnModified("Join_Across_Lines"); } }

		private byte? _User_Trusted_Relay_Point;
		/// <summary>
		/// This column is named User_Trusted_Relay_Point, while the CTI phone record uses
		/// Use_Trusted_Relay_Point, so the two map to columns with different names.
		/// </summary>
		[Column] public byte? User_Trusted_Relay_Point { get { return _User_Trusted_Relay_Point; } set { _User_Trusted_Relay_Point = value; MarkColumnModified("User_Trusted_Relay_Point"); } }

		private byte? _BLF_Audible_Alert_Setting_Phone_Idle;
		/// <summary>
		/// The idle and busy BLF alert settings are separate byte? columns, and either one can be
		/// null independently of the other.
		/// </summary>
		[Column] public byte? BLF_Audible_Alert_Setting_Phone_Idle { get { return _BLF_Audible_Alert_Setting_Phone_Idle; } set { _BLF_Audible_Alert_Setting_Phone_Idle = value; MarkColumnModified("BLF_Audible_Alert_Setting_Phone_Idle"); } }

		private byte? _BLF_Audible_Alert_Setting_Phone_Busy;
		[Column] public byte? BLF_Audible_Alert_Setting_Phone_Busy { get { return _BLF_Audible_Alert_Setting_Phone_Busy; } set { _BLF_Audible_Alert_Setting_Phone_Busy = value; MarkColumnModified("BLF_Audible_Alert_Setting_Phone_Busy"); } }

		private byte? _Always_Use_Prime_Line;
		/// <summary>
		/// Always_Use_Prime_Line and Always_Use_Prime_Line_for_Voice_Message are byte? codes rather
		/// than bool?, so they can hold more than two non-null values.
		/// </summary>
		[Column] public byte? Always_Use_Prime_Line { get { return _Always_Use_Prime_Line; } set { _Always_Use_Prime_Line = value; MarkColumnModified("Always_Use_Prime_Line"); } }

		private byte? _Always_Use_Prime_Line_for_Voice_Message;
		[Column] public byte? Always_Use_Prime_Line_for_Voice_Message { get { return _Always_Use_Prime_Line_for_Voice_Message; } set { _Always_Use_Prime_Line_for_Voice_Message = value; MarkColumnModified("Always_Use_Prime_Line_for_Voice_Message"); } }

		private string _GeoLocation;
		[Column] public string GeoLocation { get { return _GeoLocation; } set { _GeoLocation = value; MarkColumnModified("GeoLocation"); } }

		private bool? _Allow_Control_of_Device_from_CTI;
		/// <summary>
		/// The remaining five columns are bool? flags, and each has null as a third state besides
		/// true and false.
		/// </summary>
		[Column] public bool? Allow_Control_of_Device_from_CTI { get { return _Allow_Control_of_Device_from_CTI; } set { _Allow_Control_of_Device_from_CTI = value; MarkColumnModified("Allow_Control_of_Device_from_CTI"); } }

		private bool? _Logged_Into_Hunt_Group;
		[Column] public bool? Logged_Into_Hunt_Group { get { return _Logged_Into_Hunt_Group; } set { _Logged_Into_Hunt_Group = value; MarkColumnModified("Logged_Into_Hunt_Group"); } }

		private bool? _Remote_Device;
		[Column] public bool? Remote_Device { get { return _Remote_Device; } set { _Remote_Device = value; MarkColumnModified("Remote_Device"); } }

		private bool? _Protected_Device;
		[Column] public bool? Protected_Device { get { return _Protected_Device; } set { _Protected_Device = value; MarkColumnModified("Protected_Device"); } }

		private bool? _Require_Off_Premise_Location;
		/// <summary>
		/// This is the last mapped column. A new column would follow the same field-plus-setter
		/// pattern, with its exact name passed to MarkColumnModified.
		/// </summary>
		[Column] public bool? Require_Off_Premise_Location { get { return _Require_Off_Premise_Location; } set { _Require_Off_Premise_Location = value; MarkColumnModified("Require_Off_Premise_Location"); } }
	}
}
