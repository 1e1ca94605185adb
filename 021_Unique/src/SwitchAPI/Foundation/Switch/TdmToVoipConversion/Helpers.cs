namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// Shared definitions of the TDM to VoIP conversion.
    /// </summary>
    public static class Helpers
    {
        /// <summary>
        /// The result of converting one project item, stored as a byte in
        /// TDMToVoipProjectItems.Conversion_Status; the values are those of
        /// Unique.CAIRS.Common.Schema.TDMToVoipProjectItems.ConversionProcessingState, which the
        /// project views display (names with the underscores as spaces).
        /// </summary>
        public enum ConversionProcessingState : byte
        {
            Not_Converted = 0,
            Converted = 1,
            Error_Preventing_Conversion = 2,
            Converted_with_Warnings = 3
        }
    }
}
