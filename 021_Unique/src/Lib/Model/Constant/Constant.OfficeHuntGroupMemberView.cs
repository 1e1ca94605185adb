/*
 * Names the OfficeHuntGroupMemberView table and its seven columns, in matching order in Fields and
 * Field.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OfficeHuntGroupMemberView
    {
        public const string TableName = "OfficeHuntGroupMemberView";
        /// <summary>
        /// Holds every OfficeHuntGroupMember column plus NumberDirectoryLineGUID and
        /// ForwardNumberDirectoryLineGUID. Position comes before Number here, so the member table's
        /// column positions do not carry over.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "OfficeHuntGroupGUID", "NumberDirectoryLineGUID", "ForwardNumberDirectoryLineGUID", "Position", "Number", "Forward_Number" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string OfficeHuntGroupGUID = "OfficeHuntGroupGUID";
			public const string NumberDirectoryLineGUID = "NumberDirectoryLineGUID";
			public const string ForwardNumberDirectoryLineGUID = "ForwardNumberDirectoryLineGUID";
			public const string Position = "Position";
			public const string Number = "Number";
			public const string Forward_Number = "Forward_Number";
		}
    }
}
