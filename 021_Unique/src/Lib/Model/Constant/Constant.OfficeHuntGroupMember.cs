/*
 * Names the OfficeHuntGroupMember table and its five columns, each available as an array entry and
 * as a constant.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OfficeHuntGroupMember
    {
        public const string TableName = "OfficeHuntGroupMember";
        /// <summary>
        /// Number, Forward_Number and Position recur in OfficeHuntGroupMemberView, whose array adds
        /// two DirectoryLineGUID columns.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "OfficeHuntGroupGUID", "Number", "Forward_Number", "Position" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string OfficeHuntGroupGUID = "OfficeHuntGroupGUID";
			public const string Number = "Number";
			public const string Forward_Number = "Forward_Number";
			public const string Position = "Position";
		}
    }
}
