/*
 * Maps a row of the Class_Of_Restriction_Name table; note that the table name has underscores and
 * the class name has none. The class holds a constructor-generated GUID key and one name string,
 * and each setter stores its value and then marks its column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Class_Of_Restriction_Name")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ClassOfRestrictionName : CairsDBRecord<ClassOfRestrictionName>
    {
        public ClassOfRestrictionName()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The Column attribute and the MarkColumnModified argument must both stay
        /// "Class_Of_Restriction_Name", the same spelling as the table.
        /// </summary>
        private string _Class_Of_Restriction_Name;
        [Column("Class_Of_Restriction_Name")]
        public string Class_Of_Restriction_Name
        {
            get { return _Class_Of_Restriction_Name; }
            set { _Class_Of_Restriction_Name = value; MarkColumnModified("Class_Of_Restriction_Name"); }
        }
    }
}
