namespace Unique.Framework.AutoNumber.Model
{
    /// <summary>
    /// Builds a number from the settings' mask.
    /// </summary>
    public class Parser
    {
        /// <summary>
        /// The increment parts move the settings' increment on, so the settings are saved after.
        /// </summary>
        public string Parse(ParseArgs args, ParseSettings settings)
        {
            return new MaskBuilder(settings.Mask).Parse(args, settings);
        }
    }
}
