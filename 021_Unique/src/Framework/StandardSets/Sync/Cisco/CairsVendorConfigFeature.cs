namespace Unique.Framework.StandardSets.Sync.Cisco
{
    /// <summary>
    /// One vendor configuration feature of a phone as CAIRS holds it: the standard feature parameter
    /// with its setting value (CiscoDetails.VendorConfigFeatures keys them by the manufacturer's
    /// feature name; the vendor configuration comparison matches them with the switch's packages).
    /// </summary>
    public class CairsVendorConfigFeature
    {
        public Lib.Model.Display.StandardFeatureParameter StandardFeatureParameter { get; set; }
    }
}
