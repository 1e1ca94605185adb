// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettingFeature
{
    public class Compare
    {

        /// <summary>
        /// Returns true only when the key and all five text columns are equal. String != compares
        /// ordinally and is case-sensitive, so "A" and "a" differ, two nulls match, and null does
        /// not match "". A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if( first.GUID != second.GUID) return false;
            if( first.FeatureRelatedSetting != second.FeatureRelatedSetting) return false;
            if( first.FeatureName != second.FeatureName) return false;
            if( first.RequiredValueforFeature != second.RequiredValueforFeature) return false;
            if( first.SuggestedValueforFeature != second.SuggestedValueforFeature) return false;
            if( first.ReasonIncludedforFeature != second.ReasonIncludedforFeature) return false;
            return true;
        }
    }
}
