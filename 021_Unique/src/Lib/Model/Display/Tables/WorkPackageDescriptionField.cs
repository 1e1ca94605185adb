/*
 * Maps the WorkPackageDescriptionField table to just a GUID and the Request_Notes text, the same
 * two column names that WorkPackage carries. It declares no PrimaryKey and no constructor, so GUID
 * holds whatever is assigned to it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkPackageDescriptionField")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkPackageDescriptionField : CairsDBRecord<WorkPackageDescriptionField>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Request_Notes;
        [Column("Request_Notes")]
        public string Request_Notes
        {
            get { return _Request_Notes; }
            set { _Request_Notes = value; MarkColumnModified("Request_Notes"); }
        }
    }
}
