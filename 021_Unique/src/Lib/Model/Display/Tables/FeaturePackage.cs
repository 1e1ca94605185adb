/*
 * Maps a FeaturePackages row that holds a Feature_Package name, a SwitchGuid and a byte Category.
 * It is keyed by Guid, which the constructor fills with a new value so each instance has a
 * distinct key before any insert.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FeaturePackages")]
    [PrimaryKey("Guid", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FeaturePackage : CairsDBRecord<FeaturePackage>
    {
        public FeaturePackage()
        {
            // On the left, Guid is the property. Guid.NewGuid still resolves to the System.Guid
            // type, because C# lets a member share the name of its own type and resolves the name
            // as the type when a static member is accessed.
            Guid = Guid.NewGuid();
        }

        private System.Guid _Guid;
        [Column("Guid")]
        public System.Guid Guid
        {
            get { return _Guid; }
            set { _Guid = value; MarkColumnModified("Guid"); }
        }

        private string _Feature_Package;
        [Column("Feature_Package")]
        public string Feature_Package
        {
            get { return _Feature_Package; }
            set { _Feature_Package = value; MarkColumnModified("Feature_Package"); }
        }

        private System.Guid _SwitchGuid;
        [Column("SwitchGuid")]
        public System.Guid SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }

        private byte _Category;
        [Column("Category")]
        public byte Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }
    }
}
