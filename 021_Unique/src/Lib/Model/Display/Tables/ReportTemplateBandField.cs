/*
 * Maps ReportTemplateBandField rows, each linked to a band by ReportTemplateBandGUID and holding a
 * Field_Name, a short Position, a Caption and a Visible flag. The constructor supplies the GUID
 * key because NPoco is told not to expect a generated one.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ReportTemplateBandField")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ReportTemplateBandField : CairsDBRecord<ReportTemplateBandField>
    {
        public ReportTemplateBandField()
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
        /// Stays Guid.Empty until it is set, because the constructor only fills GUID.
        /// </summary>
        private System.Guid _ReportTemplateBandGUID;
        [Column("ReportTemplateBandGUID")]
        public System.Guid ReportTemplateBandGUID
        {
            get { return _ReportTemplateBandGUID; }
            set { _ReportTemplateBandGUID = value; MarkColumnModified("ReportTemplateBandGUID"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        /// <summary>
        /// A short, so positions range from -32768 to 32767. Negative values are not rejected here.
        /// </summary>
        private short _Position;
        [Column("Position")]
        public short Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        private string _Caption;
        [Column("Caption")]
        public string Caption
        {
            get { return _Caption; }
            set { _Caption = value; MarkColumnModified("Caption"); }
        }

        /// <summary>
        /// Starts as false, so a new field is not visible until Visible is set to true.
        /// </summary>
        private bool _Visible;
        [Column("Visible")]
        public bool Visible
        {
            get { return _Visible; }
            set { _Visible = value; MarkColumnModified("Visible"); }
        }
    }
}
