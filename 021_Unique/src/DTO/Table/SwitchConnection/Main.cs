/*
 * Byte-sized settings for a switch connection: the transport (0 to 7, with Disabled last), the
 * SSL/TLS protocol version and the SSH login method.
 */
namespace Unique.DTO.Table.SwitchConnection
{
	public enum ConnectionType : byte
	{
		LoginOnly						= 0,
		IP								= 1,
		CommPort						= 2,
		IP_SSH							= 3,
		WebService						= 4,
		Read_Only_Web_Service			= 5,
		Folder_Path_from_CES			= 6,
		Disabled						= 7
	}

	/// <summary>
	/// Numbered 0 to 3 rather than with System.Net.SecurityProtocolType's flag values, so
	/// converting between the two needs a mapping.
	/// </summary>
	public enum SecurityProtocolType : byte
	{
		Ssl3							= 0,
		Tls								= 1,
		Tls11							= 2,
		Tls12							= 3
	}

	public enum SshAuthenticationMethod : byte
	{
		Keyboard_Interactive_Authentication	= 0,
		Password_Authentication				= 1
	}
}
