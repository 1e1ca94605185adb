namespace Unique.DTO.Table.SystemSettings
{
	public class DTOProtectedField
	{
		/// <summary>
		/// The Data_Type a system setting row is stored with.
		/// </summary>
		public enum ProtectedFieldType
		{
			Setting = 0,
		}
	}
}
