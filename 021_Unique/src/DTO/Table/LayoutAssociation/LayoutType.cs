namespace Unique.DTO.Table.LayoutAssociation
{
	/// <summary>Represents the different types of layouts</summary>
	public enum LayoutType : byte
	{
		/// <summary>
		/// Personal is 0, so an unset layout reads as personal.
		/// </summary>
		Personal = 0,
		Default = 1,
		Shared = 2
	}
}
