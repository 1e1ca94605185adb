/*
 * Maps one row of the CircuitAlternateName table, which ties an alternate name and its description
 * to a circuit through CircuitGUID. Each setter stores the value in its backing field and then
 * passes MarkColumnModified the same string as the property's Column attribute, so both strings
 * must be changed together.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false on the PrimaryKey attribute means the Alternate_Name key value is
    /// supplied by the caller rather than generated by the database.
    /// </summary>
    [Serializable]
    [TableName("CircuitAlternateName")]
    [PrimaryKey("Alternate_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CircuitAlternateName : CairsDBRecord<CircuitAlternateName>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The column is flagged on every assignment, even when the new GUID equals the old
            // one.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CircuitGUID;
        [Column("CircuitGUID")]
        public System.Guid CircuitGUID
        {
            get { return _CircuitGUID; }
            set { _CircuitGUID = value; MarkColumnModified("CircuitGUID"); }
        }

        private string _Alternate_Name;
        [Column("Alternate_Name")]
        public string Alternate_Name
        {
            get { return _Alternate_Name; }
            set { _Alternate_Name = value; MarkColumnModified("Alternate_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}
