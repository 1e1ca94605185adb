using System.Text;

namespace Infragistics.UltraGauge.Design
{
    /// <summary>
    /// The designer's captions: a key names its caption after its last underscore, in words
    /// ("SR_PropertyTab_StartAngle" is "Start Angle").
    /// </summary>
    internal static class SR
    {
        public static string GetString(string key)
        {
            string name = key.Substring(key.LastIndexOf('_') + 1);
            StringBuilder caption = new StringBuilder();
            for (int i = 0; i < name.Length; i++)
            {
                if (i > 0 && char.IsUpper(name[i]) && !char.IsUpper(name[i - 1])) caption.Append(' ');
                caption.Append(name[i]);
            }
            return caption.ToString();
        }
    }
}
