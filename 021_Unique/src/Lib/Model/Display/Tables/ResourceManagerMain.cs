using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ResourceManagerMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ResourceManagerMain : CairsDBRecord<ResourceManagerMain>
    {
        public ResourceManagerMain()
        {
            // Assigned through the property, so the key is marked modified as soon as the object
            // exists.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Resource_Manager;
        [Column("Resource_Manager")]
        public string Resource_Manager
        {
            get { return _Resource_Manager; }
            set { _Resource_Manager = value; MarkColumnModified("Resource_Manager"); }
        }

        private string _Job_Title;
        [Column("Job_Title")]
        public string Job_Title
        {
            get { return _Job_Title; }
            set { _Job_Title = value; MarkColumnModified("Job_Title"); }
        }
    }
}
