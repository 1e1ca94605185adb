/*
 * Holds the DirectoryLineListings table name and its six column names as compile-time constants,
 * so SQL can be built without retyping literals; FdJobDescription holds the underscored
 * "Job_Description".
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.DirectoryLineListings
{
    public class SchemaDef
    {
        public const string TableOrViewName = "DirectoryLineListings";
        public const string FdGUID = "GUID";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdJobDescription = "Job_Description";
        public const string FdPublished = "Published";
        public const string FdRoom = "Room";
    }
}
