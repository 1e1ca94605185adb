/*
 * Names the OfficeHuntGroupMemberList table and its four columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OfficeHuntGroupMemberList
    {
        public const string TableName = "OfficeHuntGroupMemberList";
        /// <summary>
        /// Carries Office_Hunt_Name instead of the OfficeHuntGroupGUID that OfficeHuntGroupMember
        /// has, and has no Position.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "Number", "Forward_Number", "Office_Hunt_Name" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Number = "Number";
			public const string Forward_Number = "Forward_Number";
			public const string Office_Hunt_Name = "Office_Hunt_Name";
		}
    }
}
