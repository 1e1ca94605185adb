/*
 * Maps one row of RemedyInterfaceFields. It pairs a Remedy_Field_Name with a Cairs_Field_Name,
 * plus Work_Flow_Custom_Field, Static_Value and Lookup_List text, and ties them to a parent
 * through InterfaceGUID. New instances get a fresh GUID key from the constructor because the key
 * is not generated by the database. Each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RemedyInterfaceFields")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class RemedyInterfaceField : CairsDBRecord<RemedyInterfaceField>
    {
        public RemedyInterfaceField()
        {
            // Set through the property, so the key is marked modified on creation.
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
        /// Not nullable and not set by the constructor, so it is Guid.Empty until the caller
        /// assigns it.
        /// </summary>
        private System.Guid _InterfaceGUID;
        [Column("InterfaceGUID")]
        public System.Guid InterfaceGUID
        {
            get { return _InterfaceGUID; }
            set { _InterfaceGUID = value; MarkColumnModified("InterfaceGUID"); }
        }

        private string _Remedy_Field_Name;
        [Column("Remedy_Field_Name")]
        public string Remedy_Field_Name
        {
            get { return _Remedy_Field_Name; }
            set { _Remedy_Field_Name = value; MarkColumnModified("Remedy_Field_Name"); }
        }

        private string _Cairs_Field_Name;
        [Column("Cairs_Field_Name")]
        public string Cairs_Field_Name
        {
            get { return _Cairs_Field_Name; }
            set { _Cairs_Field_Name = value; MarkColumnModified("Cairs_Field_Name"); }
        }

        private string _Work_Flow_Custom_Field;
        [Column("Work_Flow_Custom_Field")]
        public string Work_Flow_Custom_Field
        {
            get { return _Work_Flow_Custom_Field; }
            set { _Work_Flow_Custom_Field = value; MarkColumnModified("Work_Flow_Custom_Field"); }
        }

        private string _Static_Value;
        [Column("Static_Value")]
        public string Static_Value
        {
            get { return _Static_Value; }
            set { _Static_Value = value; MarkColumnModified("Static_Value"); }
        }

        private string _Lookup_List;
        [Column("Lookup_List")]
        public string Lookup_List
        {
            get { return _Lookup_List; }
            set { _Lookup_List = value; MarkColumnModified("Lookup_List"); }
        }
    }
}
