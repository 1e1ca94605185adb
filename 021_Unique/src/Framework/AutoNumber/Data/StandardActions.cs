using MODEL = Unique.Framework.AutoNumber.Model;


namespace Unique.Framework.AutoNumber.Data
{
    using DTO = Unique.DTO.Table;
    /// <summary>
    /// Static helpers that create and dispose a Generator on every call, so cached settings never
    /// carry over between calls.
    /// </summary>
    public class StandardActions
    {
        /// <summary>
        /// The easiest way to generate a number, method handles defaults for all arguments
        /// </summary>
        public static string GenerateNumber(DTO.AutoNumberSchema.Component autoNumberType)
        {
            using (Generator gen = new Generator())
            {
                return gen.GenerateNumber(autoNumberType);
            }
        }

        /// <summary>
        /// An index tuned generator method, if series, index_name, component and index_value are correctly specified, will generate exactly one index_value
        /// </summary>
        public static string GenerateNumber(MODEL.ParseArgs args)
        {
            using (Generator gen = new Generator())
            {
                return gen.GenerateNumber(args);
            }
        }

        public static MODEL.ParseSettings GetSettings(MODEL.ParseArgs args) {
            using (Generator gen = new Generator()) {
                return gen.GetSettings(args);
            }
        }

        /// <summary>
        /// With no stored row, the default settings decide the result.
        /// </summary>
        public static bool IsAutoNumberEnabled(DTO.AutoNumberSchema.Component autoNumberType)
        {
            using (Generator gen = new Generator())
            {
                MODEL.ParseArgs args = new MODEL.ParseArgs(autoNumberType);
                MODEL.ParseSettings settings = gen.GetSettings(args);
                return settings.Enabled;
            }
        }
    }
}
