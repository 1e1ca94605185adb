/*
 * Holds one row of DirectoryLineAssignedToPort: a port name, a GUID, and the optional GUID of a
 * primary directory line listing. There is no key attribute and no constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DirectoryLineAssignedToPort")]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectoryLineAssignedToPort : CairsDBRecord<DirectoryLineAssignedToPort>
    {
        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This is nullable, so a row without a primary listing reads as null rather than
        /// Guid.Empty.
        /// </summary>
        private System.Guid? _PrimaryDirectoryLineListingGUID;
        [Column("PrimaryDirectoryLineListingGUID")]
        public System.Guid? PrimaryDirectoryLineListingGUID
        {
            get { return _PrimaryDirectoryLineListingGUID; }
            set { _PrimaryDirectoryLineListingGUID = value; MarkColumnModified("PrimaryDirectoryLineListingGUID"); }
        }
    }
}
