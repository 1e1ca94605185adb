namespace Unique.DTO.Table.CurrencyExchangeRateMain
{
	public enum ConversionDirection : byte
	{
		/// <summary>
		/// With a rate of 1.71, 100 system units become 171 foreign units, and 171 divide back to
		/// 100.
		/// </summary>
		System_to_Foreign = 0, // Multiply to go from System Currency to Foreign Currency, for example in USD -> CAD conversion direction, 1 USD would be converted to 1.71 CAD
		Foreign_to_System = 1, // Divide to go from Foreign Currency to System Currency, for example in USD -> CAD conversion direction, 1 CAD would be converted to 0.58 USD
	}
}
