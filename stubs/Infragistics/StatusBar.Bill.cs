namespace Infragistics.Win.UltraWinStatusBar
{
    public partial class UltraStatusBar
    {
        /// <summary>Whether the bar shows its size grip (the strip's SizingGrip); Default shows it.</summary>
        public DefaultableBoolean SizeGripVisible
        {
            get { return SizingGrip ? DefaultableBoolean.True : DefaultableBoolean.False; }
            set { SizingGrip = value != DefaultableBoolean.False; }
        }
    }
}
