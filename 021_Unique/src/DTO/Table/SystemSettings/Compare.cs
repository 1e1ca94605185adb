// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettings
{
    public class Compare
    {

        /// <summary>
        /// Checks all eight columns in declaration order and returns false at the first difference.
        /// The three ints compare by value. Strings compare ordinally: two nulls match, but null
        /// does not match "". A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if( first.GUID != second.GUID) return false;
            if( first.SettingName != second.SettingName) return false;
            if( first.SettingValue != second.SettingValue) return false;
            if( first.Category != second.Category) return false;
            if( first.SystemSettingDescription != second.SystemSettingDescription) return false;
            if( first.DataType != second.DataType) return false;
            if( first.MinNumberValue != second.MinNumberValue) return false;
            if( first.MaxNumberValue != second.MaxNumberValue) return false;
            return true;
        }
    }
}
