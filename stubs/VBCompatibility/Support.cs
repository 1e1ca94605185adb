// Stands in for Microsoft.VisualBasic.Compatibility.VB6.Support (VB6 unit conversions): the number
// of twips (1/1440 inch) in one screen pixel, from the screen's resolution.
using System;
using System.Drawing;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public static class Support
    {
        private const float TwipsPerInch = 1440f;
        /// <summary>The logical resolution Windows uses when no screen can be asked (a service, no display).</summary>
        private const float DefaultDpi = 96f;

        /// <summary>Twips in one pixel across: 15 at 96 dpi.</summary>
        public static float TwipsPerPixelX { get { return TwipsPerInch / ScreenDpi(true); } }

        /// <summary>Twips in one pixel down: 15 at 96 dpi.</summary>
        public static float TwipsPerPixelY { get { return TwipsPerInch / ScreenDpi(false); } }

        private static float ScreenDpi(bool horizontal)
        {
            try
            {
                using (Graphics g = Graphics.FromHwnd(IntPtr.Zero))
                {
                    float dpi = horizontal ? g.DpiX : g.DpiY;
                    return dpi > 0 ? dpi : DefaultDpi;
                }
            }
            catch (Exception)
            {
                return DefaultDpi;
            }
        }
    }
}
