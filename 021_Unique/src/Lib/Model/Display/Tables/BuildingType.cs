/*
 * Maps rows of BuildingType, keyed by the Building_Type text with AutoIncrement off so that the
 * caller supplies the key; each setter stores its value and reports the column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BuildingType")]
    [PrimaryKey("Building_Type", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingType : CairsDBRecord<BuildingType>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Building_Type;
        [Column("Building_Type")]
        public string Building_Type
        {
            get { return _Building_Type; }
            set { _Building_Type = value; MarkColumnModified("Building_Type"); }
        }

        /// <summary>
        /// A plain bool that defaults to false, so a new instance is not marked hidden until this
        /// is set.
        /// </summary>
        private bool _Hidden_In_Portal;
        [Column("Hidden_In_Portal")]
        public bool Hidden_In_Portal
        {
            get { return _Hidden_In_Portal; }
            set { _Hidden_In_Portal = value; MarkColumnModified("Hidden_In_Portal"); }
        }
    }
}
