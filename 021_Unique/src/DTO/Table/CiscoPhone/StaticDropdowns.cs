/*
 * Byte-backed enums, one per set of choices, each numbered from 0, with the stored byte as the
 * value. Changing a member's number changes what every stored row means, and a zero byte reads as
 * the first member, such as Enabled or Silent. Casting an unlisted byte still succeeds and yields
 * an unnamed value.
 */
namespace Unique.DTO.Table.CiscoPhone.StaticDropdowns
{
	// The fixed choices of the phone settings that the schema classes show as dropdowns and store as a Byte;
	// sync reads the switch's text into them by name.
	public enum EnabledDisabled : byte
	{
		Enabled = 0,
		Disabled = 1,
	}
	public enum OnOffDefault : byte
	{
		On = 0,
		Off = 1,
		Default = 2,
	}
	public enum OnOffDefaultNone : byte
	{
		On = 0,
		Off = 1,
		Default = 2,
		None = 3,
	}
	public enum OnOffDefaultNotSelected : byte
	{
		On = 0,
		Off = 1,
		Default = 2,
		NotSelected = 3,
	}
	public enum EnabledDisabledDefaultNone : byte
	{
		Enabled = 0,
		Disabled = 1,
		Default = 2,
		None = 3,
	}
	public enum EnabledDisabledRestricted : byte
	{
		Enabled = 0,
		Disabled = 1,
		Restricted = 2,
	}
	public enum EnabledDisabledPcControlled : byte
	{
		Enabled = 0,
		Disabled = 1,
		PcControlled = 2,
	}
	public enum EnabledDisabledUsePhoneDefault : byte
	{
		Enabled = 0,
		Disabled = 1,
		UsePhoneDefault = 2,
	}
	public enum EnabledDisabledUseSystemDefault : byte
	{
		Enabled = 0,
		Disabled = 1,
		UseSystemDefault = 2,
	}
	public enum EnabledDisabledUserControlled : byte
	{
		Enabled = 0,
		Disabled = 1,
		UserControlled = 2,
	}
	public enum NoneFixedVariable : byte
	{
		None = 0,
		Fixed = 1,
		Variable = 2,
	}
	public enum UnknownLowHighCritical : byte
	{
		Unknown = 0,
		Low = 1,
		High = 2,
		Critical = 3,
	}
	public enum NormalDelayed : byte
	{
		Normal = 0,
		Delayed = 1,
	}
	public enum UserAnonymous : byte
	{
		User = 0,
		Anonymous = 1,
	}
	public enum SidetoneLevel : byte
	{
		Off = 0,
		Low = 1,
		Normal = 2,
		High = 3,
	}
	public enum RingVolume : byte
	{
		Silent = 0,
		Low = 1,
		Normal = 2,
		High = 3,
	}
	/// <summary>
	/// The same name can carry different codes across these enums. Disabled is 0 here but 1 in
	/// EnabledDisabled, and Off is 0 in SidetoneLevel but 1 in OnOffDefault, so a byte must be read
	/// with its own enum.
	/// </summary>
	public enum PortRemoteConfiguration : byte
	{
		Disabled = 0,
		Auto_Negotiate = 1,
		Half_10 = 2,
		Full_10 = 3,
		Half_100 = 4,
		Full_100 = 5,
	}
	public enum HTTPSServer : byte
	{
		Http_And_Https_Enabled = 0,
		Https_Only = 1,
	}
	public enum AutoAnswer : byte
	{
		Auto_Answer_Off = 0,
		Auto_Answer_With_Headset = 1,
		Auto_Answer_With_Speakerphone = 2,
	}
}
