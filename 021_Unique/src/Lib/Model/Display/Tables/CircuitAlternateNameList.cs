/*
 * Maps rows of CircuitAlternateNameList, pairing each alternate name with its circuit's name, type
 * and SiteGUID. Unlike CircuitAlternateName, this class declares no PrimaryKey attribute and has
 * no CircuitGUID. Each setter writes its backing field first and then flags the column by a name
 * that must match its Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits mapping to the properties marked with Column, so a new property needs
    /// that attribute before it is read or written.
    /// </summary>
    [Serializable]
    [TableName("CircuitAlternateNameList")]
    [ExplicitColumns]
    [DisplayModel]
    public class CircuitAlternateNameList : CairsDBRecord<CircuitAlternateNameList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Alternate_Name;
        [Column("Alternate_Name")]
        public string Alternate_Name
        {
            get { return _Alternate_Name; }
            set { _Alternate_Name = value; MarkColumnModified("Alternate_Name"); }
        }

        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        private string _Circuit_Type;
        [Column("Circuit_Type")]
        public string Circuit_Type
        {
            get { return _Circuit_Type; }
            set { _Circuit_Type = value; MarkColumnModified("Circuit_Type"); }
        }

        /// <summary>
        /// SiteGUID is a non-nullable Guid, so it cannot carry null the way the string columns can.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
